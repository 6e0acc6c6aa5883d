''' <summary>
''' Read-only about box; its whole text is built once, when the form loads.
''' </summary>
Public Class About
    Inherits System.Windows.Forms.Form

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each Convert.ToChar(13) + Convert.ToChar(10) pair is a CR LF line break, and two pairs
        ' leave a blank line between sections. The string is assigned to Text, not Rtf, so it
        ' shows unformatted. The version line reads Application.ProductVersion at each load, so it
        ' follows the assembly version.
        rtfCopytights.Text = _
            "DISCLAIMER: THIS SOFTWARE IS NOT PRODUCED OR ENDORSED IN ANY WAY BY DECIPHER, INC OR NEW LINE " + _
            "PRODUCTIONS,INC. " + Convert.ToChar(13) + Convert.ToChar(10) + Convert.ToChar(13) + Convert.ToChar(10) + _
            "This Sofware is freeware. You may not sell it, rent it or otherwise make profit of it in any way." + _
            Convert.ToChar(13) + Convert.ToChar(10) + Convert.ToChar(13) + Convert.ToChar(10) + _
            "The Lord of the Rings™, Trading Card Game is a registered trademark of Decipher Inc." + _
            Convert.ToChar(13) + Convert.ToChar(10) + _
            "All possible names and mechanics are registered trademarks of their respective owners." + _
            Convert.ToChar(13) + Convert.ToChar(10) + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Copyrights: ©MMIII New Line Productions, Inc. All rights reserved. The Lord of the Rings and the " + _
            "names of the characters, items, events and places therein are trademarks of The Saul Zaentz Company d/b/a " + _
            "Tolkien Enterprises under license to New Line Productions,Inc. Decipher, Inc. Authorized User. " + _
            "TM, ®, & © 2003 Decipher, Inc. P.O. Box 56, Norfolk, VA, USA 23501. All rights reserved." + _
            Convert.ToChar(13) + Convert.ToChar(10) + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Produced by John 'Raven' Doe (author@example.com)" + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Version:" + Application.ProductVersion + Convert.ToChar(13) + Convert.ToChar(10) + Convert.ToChar(13) + _
            Convert.ToChar(10) + _
            "Thanks to:" + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Peter 'Falcon' Smith" + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Mark 'Wolf' Jones" + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Anna Brown" + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Carl White" + Convert.ToChar(13) + Convert.ToChar(10) + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Additional Programming, Customization and graphics by" + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Sam Green" + Convert.ToChar(13) + Convert.ToChar(10) + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Backgrounds taken from" + Convert.ToChar(13) + Convert.ToChar(10) + _
            "Lord of the rings TCG WorldWide Ladder - http://www.tcgladder.example/games/lotr"

    End Sub

End Class
