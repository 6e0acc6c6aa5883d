''' <summary>
''' Read-only about box; its whole text is built once, when the form loads.
''' </summary>
Public Class About
    Inherits System.Windows.Forms.Form

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each vbCrLf is a line break, and two in a row leave a blank line between sections. The string is assigned to Text, not Rtf, so it
        ' shows unformatted. The version line reads Application.ProductVersion at each load, so it
        ' follows the assembly version.
        rtfCopyrights.Text = _
            "DISCLAIMER: THIS SOFTWARE IS NOT PRODUCED OR ENDORSED IN ANY WAY BY DECIPHER, INC OR NEW LINE " + _
            "PRODUCTIONS,INC. " + vbCrLf + vbCrLf + _
            "This Sofware is freeware. You may not sell it, rent it or otherwise make profit of it in any way." + _
            vbCrLf + vbCrLf + _
            "The Lord of the Rings™, Trading Card Game is a registered trademark of Decipher Inc." + _
            vbCrLf + _
            "All possible names and mechanics are registered trademarks of their respective owners." + _
            vbCrLf + vbCrLf + _
            "Copyrights: ©MMIII New Line Productions, Inc. All rights reserved. The Lord of the Rings and the " + _
            "names of the characters, items, events and places therein are trademarks of The Saul Zaentz Company d/b/a " + _
            "Tolkien Enterprises under license to New Line Productions,Inc. Decipher, Inc. Authorized User. " + _
            "TM, ®, & © 2003 Decipher, Inc. P.O. Box 56, Norfolk, VA, USA 23501. All rights reserved." + _
            vbCrLf + vbCrLf + _
            "Produced by John 'Raven' Doe (author@example.com)" + vbCrLf + _
            "Version:" + Application.ProductVersion + vbCrLf + vbCrLf + _
            "Thanks to:" + vbCrLf + _
            "Peter 'Falcon' Smith" + vbCrLf + _
            "Mark 'Wolf' Jones" + vbCrLf + _
            "Anna Brown" + vbCrLf + _
            "Carl White" + vbCrLf + vbCrLf + _
            "Additional Programming, Customization and graphics by" + vbCrLf + _
            "Sam Green" + vbCrLf + vbCrLf + _
            "Backgrounds taken from" + vbCrLf + _
            "Lord of the rings TCG WorldWide Ladder - http://www.tcgladder.example/games/lotr"

    End Sub

End Class
