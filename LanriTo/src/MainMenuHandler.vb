' Carries out the main window's menu commands against one shared fMain: hosting or joining a
' network session, opening dialogs, starting a game, and writing or restoring a save file. Host,
' Connect and Disconnect set fMain.Server, fMain.Client and playMain.Comm. RequestGame, SaveGame
' and LoadGame then test Server first and Client second to choose how to send an ACTION message.
' SaveGame flattens the table into parallel lists of a SaveGame object, one shared index per card,
' and serializes it as XML under the save folder. LoadGame reads that file back and rebuilds the
' cards by the same indexes in two passes: it places them first and attaches them second.
Imports System.Windows.Forms

Public Class MainMenuHandler

#Region " Construction "
    ''' <summary>
    ''' The main form whose fields every method reads and replaces; only the constructor assigns it.
    ''' </summary>
    Private oMain As fMain

    Public Sub New(ByVal form As fMain)
        oMain = form
    End Sub
#End Region

#Region " Connection Stuff "

    Public Sub Host()
        ' The new server replaces fMain.Server. Its listen loop runs on a background thread, so it
        ' does not block the UI and does not keep the process alive once the foreground threads
        ' end.
        oMain.Server = New Global.Connect.ConnServer
        oMain.listenerThread = New System.Threading.Thread(AddressOf oMain.Server.DoListen)
        oMain.listenerThread.IsBackground = True
        oMain.listenerThread.Start()
        ' From here the play area sends through the server, and Connected is set at once rather
        ' than when a peer joins.
        oMain.playMain.Comm = oMain.Server
        oMain.Connected = True
    End Sub

    Public Sub Connect()
        Dim dlgConnect As New fConnect

        ' Closing the dialog instead of pressing Connect makes no attempt.
        If dlgConnect.ShowDialog(oMain) <> DialogResult.OK Then Exit Sub

        ' A fresh client replaces any previous one. On failure it is reset to Nothing, because
        ' the other actions test Client for Nothing to decide whether to broadcast.
        oMain.Client = New Global.Connect.ConnClient

        Try
            ' Connect gets the dialog's address text and the current user name. playMain.Comm
            ' switches to the client only when this call returns without throwing.
            oMain.Client.Connect(dlgConnect.txtConnect.Text, oMain.UserName)
            oMain.playMain.Comm = oMain.Client
        Catch e As Global.Connect.ServerNotActiveException
            MessageBox.Show(e.Message)
            oMain.Client = Nothing
        Catch e As Exception
            MessageBox.Show(e.Message)
            oMain.Client = Nothing
        End Try

    End Sub

    Public Sub Disconnect()
        ' Each role is torn down on its own, so calling this with neither set still clears
        ' Connected and the play area's Comm.
        If oMain.Server IsNot Nothing Then
            oMain.Server.StopServer()
            oMain.Server = Nothing
        End If

        If oMain.Client IsNot Nothing Then
            ' The client announces that it is leaving with a DISCONNECT command before its
            ' reference is dropped. The server side sends nothing here.
            oMain.Client.BroadCast(Commands.DISCONNECT, " Disconnected")
            oMain.ctrlChat.AddSysMessage("You left the Chat")
            oMain.Client = Nothing
        End If
        oMain.Connected = False
        oMain.playMain.Comm = Nothing

    End Sub

#End Region

#Region " Additional Windows "
    Public Sub ShowDeckBuilder()
        Dim dlgDeckBuilder As New DeckBuilder

        dlgDeckBuilder.ShowDialog(oMain)
    End Sub

    Public Sub ShowChatMacros()
        Dim dlgChatMacros As New ChatMacros

        dlgChatMacros.ShowDialog(oMain)
    End Sub

    Public Sub ShowCardViewer(ByVal Value As Boolean)
        ' Only sets fMain.ShowCard; this method does nothing else with the value.
        oMain.ShowCard = Value
    End Sub

    Public Function GetPlayerName() As String
        ' Prefills the dialog with the current user name. It returns whatever PlayerName holds
        ' after the dialog closes, whichever way it was closed, and it leaves fMain.UserName
        ' unchanged.
        Dim dlgName As New Name

        dlgName.PlayerName = oMain.UserName
        dlgName.ShowDialog()

        Return dlgName.PlayerName
    End Function
#End Region

#Region " Game "
    Public Sub RequestGame()
        ' The local table is reset before anyone is told: a fresh MelvoLinGame, a cleared table,
        ' reset twilight and BearerPlayed False.
        Dim oGame As New MelvoLinGame

        oMain.playMain.Game = oGame
        oMain.playMain.ClearGameTable()
        oMain.TwiManager.ResetTwilight()
        oMain.playMain.BearerPlayed = False

        ' The message is GAME, the CMDSEP separator and the user name. A host broadcasts it and a
        ' client sends it through its connection. With no session at all, GameAccepted is called
        ' at once instead of waiting for a reply.
        Dim sMessage As String = Actions.GAME & Actions.CMDSEP & oMain.UserName
        If oMain.Server IsNot Nothing Then
            oMain.Server.Broadcast(Commands.ACTION, sMessage)
        Else
            If oMain.Client IsNot Nothing Then
                oMain.Client.BroadCast(Commands.ACTION, sMessage)
            Else
                oMain.GameAccepted()
            End If
        End If

    End Sub
#End Region

    Public Sub CreateToken(ByVal color As eTokenColor)
        ' Forwards to the play area only; no broadcast is made here.
        oMain.playMain.CreateToken(color)
    End Sub

#Region " Display Settings "

    Public Sub ShowDisplaySettings()
        Dim dlgDisplay As Display

        ' The dialog gets references to the play area, the twilight manager and the chat control,
        ' not copies of settings.
        dlgDisplay = New Display(oMain.playMain, oMain.TwiManager, oMain.ctrlChat)
        dlgDisplay.ShowDialog()
    End Sub

#End Region

#Region " Save Game "
    Private Function GetSaveFilePath(ByVal filename As String) As String
        ' Resolves filename plus .sds under a folder named save, relative to the current
        ' directory, and rejects any result outside it. For example, "game1" gives
        ' <cwd>\save\game1.sds and passes, while "..\x" normalizes to <cwd>\x.sds, lacks the save\
        ' prefix and throws IOException. The separator is appended to baseDir so that a sibling
        ' folder such as save2 cannot pass the prefix test.
        Dim baseDir As String = System.IO.Path.GetFullPath("save")
        Dim fullPath As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseDir, filename & ".sds"))
        If Not fullPath.StartsWith(baseDir & System.IO.Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
            Throw New System.IO.IOException("Invalid save game name: " & filename)
        End If
        Return fullPath
    End Function

    ''' <summary>
    ''' requestedByOpponent decides both whether the accept prompt is shown and whether SAVE@filename
    ''' is sent on after writing. Declining the prompt leaves everything untouched.
    ''' </summary>
    Public Sub SaveGame(ByVal filename As String, ByVal requestedByOpponent As Boolean)
        Dim fs As System.IO.FileStream
        Dim oCard As ctrlCard
        Dim pCard As PlayCard
        Dim sItem As String
        Dim tControl As Control
        Dim I As Integer

        If requestedByOpponent Then
            Dim dlgResume As DialogResult

            dlgResume = MessageBox.Show(oMain, "Your opponent requests the Game to be saved." & vbCr & "Accept?", oMain.Text, MessageBoxButtons.YesNo)

            If dlgResume = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

        End If

        Dim SaveGame As New SaveGame

        'Clear the lists, just in case
        SaveGame.MyCard.Clear()
        SaveGame.CoordinatesX.Clear()
        SaveGame.CoordinatesY.Clear()
        SaveGame.Burdens.Clear()
        SaveGame.Wounds.Clear()
        SaveGame.ID.Clear()
        SaveGame.AttachedTo.Clear()
        SaveGame.Location.Clear()
        SaveGame.UniqueID.Clear()
        SaveGame.Sites.Clear()
        SaveGame.DrawDeck.Clear()

        ' SiteCards and SiteTokens get nine entries here, one per site slot 0 to 8, which the site
        ' loop then overwrites by index. "none" and -1 mean an empty slot and no token.
        For I = 1 To 9
            SaveGame.SiteCards.Add("none")
            SaveGame.SiteTokens.Add(-1)
        Next

        'Save the cards in play
        ' The card lists keep cards that have since left for another place, so each loop skips
        ' a card that is no longer where its list says.
        For Each oCard In oMain.playMain.CardsInTable
            If oCard.Parent IsNot oMain.playMain.pnlTable Then Continue For
            SaveGame.UniqueID.Add(oCard._Card.UniqueID)
            SaveGame.MyCard.Add(oCard.MyCard)
            SaveGame.CoordinatesX.Add(oCard.Location.X)
            SaveGame.CoordinatesY.Add(oCard.Location.Y)
            SaveGame.Burdens.Add(oCard._Burdens.Count)
            SaveGame.Wounds.Add(oCard._Wounds.Count)
            SaveGame.ID.Add(oCard._Card.ID)
            ' A card attached to nothing stores the marker "wibble" in place of a UniqueID.
            ' LoadGame tests for the same marker, so the two must change together.
            If oCard.AttachedTo Is Nothing Then
                SaveGame.AttachedTo.Add("wibble")
            Else
                SaveGame.AttachedTo.Add(oCard.AttachedTo._Card.UniqueID)
            End If
            ' CardLoc is stored as the enum value and read back as an integer by LoadGame.
            SaveGame.Location.Add(oCard.CardLoc)
        Next

        'Save cards from players hand
        For Each tControl In oMain.playMain.pnlHand.Controls
            If TypeOf (tControl) Is ctrlCard Then
                oCard = CType(tControl, ctrlCard)
                SaveGame.UniqueID.Add(oCard._Card.UniqueID)
                SaveGame.MyCard.Add(oCard.MyCard)
                SaveGame.CoordinatesX.Add(oCard.Location.X)
                SaveGame.CoordinatesY.Add(oCard.Location.Y)
                SaveGame.Burdens.Add(oCard._Burdens.Count)
                SaveGame.Wounds.Add(oCard._Wounds.Count)
                SaveGame.ID.Add(oCard._Card.ID)
                If oCard.AttachedTo Is Nothing Then
                    SaveGame.AttachedTo.Add("wibble")
                Else
                    SaveGame.AttachedTo.Add(oCard.AttachedTo._Card.UniqueID)
                End If
                SaveGame.Location.Add(oCard.CardLoc)
            End If
        Next

        For Each oCard In oMain.playMain.CardsInDiscard
            If oCard.Parent Is Nothing OrElse oCard.CardLoc <> eCardLocation.Discard Then Continue For
            SaveGame.UniqueID.Add(oCard._Card.UniqueID)
            SaveGame.MyCard.Add(oCard.MyCard)
            SaveGame.CoordinatesX.Add(oCard.Location.X)
            SaveGame.CoordinatesY.Add(oCard.Location.Y)
            SaveGame.Burdens.Add(oCard._Burdens.Count)
            SaveGame.Wounds.Add(oCard._Wounds.Count)
            SaveGame.ID.Add(oCard._Card.ID)
            If oCard.AttachedTo Is Nothing Then
                SaveGame.AttachedTo.Add("wibble")
            Else
                SaveGame.AttachedTo.Add(oCard.AttachedTo._Card.UniqueID)
            End If
            SaveGame.Location.Add(oCard.CardLoc)
        Next

        For Each oCard In oMain.playMain.CardsInDead
            If oCard.Parent Is Nothing OrElse oCard.CardLoc <> eCardLocation.Dead Then Continue For
            SaveGame.UniqueID.Add(oCard._Card.UniqueID)
            SaveGame.MyCard.Add(oCard.MyCard)
            SaveGame.CoordinatesX.Add(oCard.Location.X)
            SaveGame.CoordinatesY.Add(oCard.Location.Y)
            SaveGame.Burdens.Add(oCard._Burdens.Count)
            SaveGame.Wounds.Add(oCard._Wounds.Count)
            SaveGame.ID.Add(oCard._Card.ID)
            If oCard.AttachedTo Is Nothing Then
                SaveGame.AttachedTo.Add("wibble")
            Else
                SaveGame.AttachedTo.Add(oCard.AttachedTo._Card.UniqueID)
            End If
            SaveGame.Location.Add(oCard.CardLoc)
        Next

        'Save cards on the sites
        For I = 0 To 8
            ' Site panels are read by child index 0 to 8, and LoadGame uses the same index, so the
            ' panel order ties save and load together. Fewer than nine children makes Controls(I)
            ' throw before the file is written.
            Dim tCtrl As Control = oMain.playMain.pnlSites.Controls(I)
            If tCtrl.Controls.Count > 0 Then
                For Each tControl In tCtrl.Controls
                    If TypeOf tControl Is ctrlCard Then
                        ' Each ctrlCard in a panel overwrites slot I, so if a panel held two
                        ' cards, the later one in Controls order is saved.
                        SaveGame.SiteCards(I) = CType(tControl, ctrlCard)._Card.ID
                        If CType(tControl, ctrlCard).SiteCont IsNot Nothing Then
                            ' The token is stored as its Color value, which LoadGame compares
                            ' against eTokenColor.SiteMine and SiteOpposition.
                            SaveGame.SiteTokens(I) = CType(tControl, ctrlCard).SiteCont.Color
                        Else
                            SaveGame.SiteTokens(I) = -1
                        End If
                    End If
                Next
            Else
                SaveGame.SiteCards(I) = "none"
                SaveGame.SiteTokens(I) = -1
            End If
        Next

        'Save Site and Full Site Stack
        For Each sItem In oMain.playMain.Game.SiteStack
            ' The stacks are copied item by item into the SaveGame's own lists, keeping their
            ' order.
            SaveGame.SiteStack.Add(sItem)
        Next
        For Each sItem In oMain.playMain.Game.FullSiteStack
            SaveGame.FullSiteStack.Add(sItem)
        Next
        'Save the Twilight Pool
        SaveGame.Twilight = oMain.TwiManager.Twilight
        ' Twilight and Threats are saved as plain numbers. LoadGame sets twilight directly and
        ' applies threats as a difference.
        SaveGame.Threats = oMain.TwiManager.Threats
        SaveGame.Site = oMain.playMain.MySite
        SaveGame.OppSite = oMain.playMain.OppSite

        ' The deck, the draw pile's IDs in order and the nine site IDs are what LoadGame passes to
        ' Game.LoadGame to rebuild the play deck.
        SaveGame.Deck = oMain.playMain.Deck

        For Each pCard In oMain.playMain.Game.PlayDeck.DrawDeck
            SaveGame.DrawDeck.Add(pCard.ID)
        Next

        'Save Sites
        For I = 0 To 8
            ' Sites is read by position with GetByIndex. Fewer than nine entries throws here,
            ' outside the Try below, so the exception reaches the caller and no file is opened.
            pCard = CType(oMain.playMain.Game.PlayDeck.Sites.GetByIndex(I), PlayCard)
            SaveGame.Sites.Add(pCard.ID)
        Next

        'Serialize the data
        Try
            'add namespace stuff?
            Dim ns As New System.Xml.Serialization.XmlSerializerNamespaces()
            ' An empty prefix mapped to an empty namespace stops XmlSerializer from writing its
            ' default xsi and xsd declarations on the root element.
            ns.Add("", "")

            ' FileMode.Create overwrites an existing save of the same name. A name that leaves the
            ' save folder throws from GetSaveFilePath here and ends up in the Catch as a message
            ' box.
            fs = New System.IO.FileStream(GetSaveFilePath(filename), System.IO.FileMode.Create)
            Dim SGSer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(SaveGame))
            SGSer.Serialize(fs, SaveGame, ns)
            MessageBox.Show("Game has been saved")

            ' The forward runs only after Serialize and the confirmation box, so a failed write
            ' sends nothing. A host takes precedence over a client, as in RequestGame.
            Dim sMessage As String = Actions.SAVEGAME & Actions.CMDSEP & filename
            If requestedByOpponent = True Then
                If oMain.Server IsNot Nothing Then
                    oMain.Server.Broadcast(Commands.ACTION, sMessage)
                Else
                    If oMain.Client IsNot Nothing Then
                        oMain.Client.BroadCast(Commands.ACTION, sMessage)
                    End If
                End If
            End If

        Catch e As Exception
            MessageBox.Show(e.Message & " - " & If(e.InnerException Is Nothing, "", e.InnerException.ToString))
        Finally
            ' Closing in Finally releases the file whether serialization succeeded or failed.
            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the table from a save written by SaveGame. requestedByOpponent works as in SaveGame:
    ''' it controls the prompt and whether LOAD@filename is forwarded.
    ''' </summary>
    Public Sub LoadGame(ByVal filename As String, ByVal requestedByOpponent As Boolean)
        ' This local shares the method's name and shadows it inside the body, so LoadGame below
        ' means the deserialized save.
        Dim LoadGame As SaveGame
        Dim fs As System.IO.FileStream
        Dim Game As MelvoLinGame
        Dim stUniqueID As String
        Dim stID As String
        Dim stAttachedTo As String
        Dim copPlayerCard As ctrlCard
        Dim copOppCard As ctrlCard
        Dim copCard As ctrlCard
        Dim eLoc As eCardLocation
        Dim myCard As Boolean
        Dim pCard As PlayCard
        Dim x As Integer
        Dim y As Integer
        Dim I As Integer
        Dim iBurden As Integer
        Dim iWounds As Integer

        If requestedByOpponent = True Then
            Dim dlgResume As DialogResult

            dlgResume = MessageBox.Show(oMain, "Opponent requests loading the saved game " & filename & ".sds" & vbCr & "Accept?", oMain.Text, MessageBoxButtons.YesNo)

            If dlgResume = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Declared outside the Try so the Catch can close a progress window that was already
        ' shown.
        Dim Progress As Progress = Nothing
        Try
            LoadGame = New SaveGame

            Dim rSer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(SaveGame))
            ' FileMode.Open throws if the save is missing. Because the table is cleared only after
            ' a successful read, the current game is then left as it was.
            fs = New System.IO.FileStream(GetSaveFilePath(filename), System.IO.FileMode.Open)
            LoadGame = CType(rSer.Deserialize(fs), SaveGame)
            fs.Close()

            oMain.Cursor = Cursors.WaitCursor

            Game = New MelvoLinGame
            oMain.playMain.Game = Game
            oMain.playMain.ClearGameTable()
            oMain.TwiManager.ResetTwilight()
            ' BearerPlayed is set True here, unlike RequestGame's False; mnuPlayBearer is disabled
            ' further down to match.
            oMain.playMain.BearerPlayed = True

            ' The play deck is rebuilt from the saved deck, draw pile and sites before any card
            ' control is created. The card loop then gets each card through Game.GetCard.
            oMain.playMain.Game.LoadGame(LoadGame.Deck, LoadGame.DrawDeck, LoadGame.Sites)

            Progress = New Progress

            Progress.barProgress.BackColor = Color.LimeGreen
            Progress.barProgress.ForeColor = Color.Black
            Progress.Show()

            ' One step per card for placing, one per site slot, and one per card for attaching.
            ' For example, 30 saved cards give 30 + 9 + 30 = 69, matching the PerformStep calls in
            ' the three loops.
            Progress.barProgress.Maximum = LoadGame.ID.Count + 9 + LoadGame.ID.Count
            Progress.barProgress.Value = 0

            'load cards on table and those in hands
            Progress.Text = "Drawing Cards..."
            ' First pass: every parallel list is read at index I, so each must hold at least
            ' ID.Count entries or Item throws into the Catch.
            For I = 0 To LoadGame.ID.Count - 1
                stUniqueID = LoadGame.UniqueID.Item(I).ToString
                stID = LoadGame.ID.Item(I).ToString
                myCard = CType(LoadGame.MyCard.Item(I), Boolean)
                x = CType(LoadGame.CoordinatesX.Item(I), Integer)
                y = CType(LoadGame.CoordinatesY.Item(I), Integer)
                iBurden = CType(LoadGame.Burdens.Item(I), Integer)
                iWounds = CType(LoadGame.Wounds.Item(I), Integer)
                stAttachedTo = LoadGame.AttachedTo.Item(I).ToString
                ' The stored integer is converted back into eCardLocation for the branch below.
                eLoc = CType(LoadGame.Location.Item(I), Integer)

                pCard = Game.GetCard(stID)
                copCard = New ctrlCard(pCard)
                copCard.MyCard = myCard
                ' The saved UniqueID replaces the new card's own, so attachments recorded against
                ' the old IDs can be matched in the second pass.
                copCard._Card.UniqueID = stUniqueID
                oMain.playMain.CheckFrodoOrRing(copCard, myCard)

                ' Only table cards get their burden and wound counts replayed, one AddBurden or
                ' AddWound per unit; 2 burdens calls AddBurden twice. Other places restore
                ' position only, and a location value none of the branches matches adds no card.
                If eLoc = eCardLocation.Table And myCard = True Then
                    oMain.playMain.AddCardToTable(copCard, eLocation.TableMine)
                    ' Set after AddCardToTable, so the saved coordinates override any position
                    ' that call chose.
                    copCard.Location = New System.Drawing.Point(x, y)
                    If iBurden > 0 Then
                        For J As Integer = 1 To iBurden
                            copCard.AddBurden()
                        Next
                    End If
                    If iWounds > 0 Then
                        For J As Integer = 1 To iWounds
                            copCard.AddWound()
                        Next
                    End If
                ElseIf eLoc = eCardLocation.Table And myCard = False Then
                    oMain.playMain.AddCardToTable(copCard, eLocation.TableOpp)
                    copCard.Location = New System.Drawing.Point(x, y)
                    If iBurden > 0 Then
                        For J As Integer = 1 To iBurden
                            copCard.AddBurden()
                        Next
                    End If
                    If iWounds > 0 Then
                        For J As Integer = 1 To iWounds
                            copCard.AddWound()
                        Next
                    End If
                ElseIf eLoc = eCardLocation.Hand Then
                    ' Hand cards go to the hand whatever MyCard says.
                    oMain.playMain.AddCardToTable(copCard, eLocation.Hand)
                    copCard.Location = New System.Drawing.Point(x, y)
                ElseIf eLoc = eCardLocation.Discard And myCard = True Then
                    oMain.playMain.AddCardToTable(copCard, eLocation.Discard)
                    copCard.Location = New System.Drawing.Point(x, y)
                ElseIf eLoc = eCardLocation.Dead And myCard = True Then
                    oMain.playMain.AddCardToTable(copCard, eLocation.DeadPile)
                    copCard.Location = New System.Drawing.Point(x, y)
                ElseIf eLoc = eCardLocation.Discard And myCard = False Then
                    oMain.playMain.AddCardToTable(copCard, eLocation.OppDiscard)
                    copCard.Location = New System.Drawing.Point(x, y)
                ElseIf eLoc = eCardLocation.Dead And myCard = False Then
                    oMain.playMain.AddCardToTable(copCard, eLocation.OppDead)
                    copCard.Location = New System.Drawing.Point(x, y)
                End If
                Progress.barProgress.PerformStep()
            Next

            For I = 0 To 8
                ' Slots saved as "none" are skipped entirely.
                If CType(LoadGame.SiteCards.Item(I), String) <> "none" Then
                    'Clear the panel first in case
                    Dim cCtrl As Control = oMain.playMain.pnlSites.Controls(I)
                    If cCtrl.Controls.Count > 0 Then
                        ' Emptying the panel first leaves the restored site card as the only
                        ' control in the slot.
                        cCtrl.Controls.Clear()
                    End If
                    copCard = New ctrlCard(Game.GetCard(CType(LoadGame.SiteCards.Item(I), String)))
                    copCard.PlayArea = oMain.playMain
                    cCtrl.Controls.Add(copCard)

                    ' SiteMine calls ControlSite(True) and SiteOpposition ControlSite(False). Any
                    ' other value, including -1, calls neither.
                    If Convert.ToInt32(LoadGame.SiteTokens.Item(I)) = eTokenColor.SiteMine Then
                        copCard.ControlSite(True)
                    ElseIf Convert.ToInt32(LoadGame.SiteTokens.Item(I)) = eTokenColor.SiteOpposition Then
                        copCard.ControlSite(False)
                    End If
                End If
                Progress.barProgress.PerformStep()
            Next

            ' Twilight is set from the saved value, while threats go through UpdateThreats as a
            ' difference from the current count. For example, current 1 and saved 3 passes +2.
            oMain.TwiManager.ChangeTwilight(LoadGame.Twilight)
            oMain.TwiManager.UpdateThreats(LoadGame.Threats - oMain.TwiManager.Threats)
            ' Both stacks are emptied before refilling, so whatever they held is replaced by the
            ' saved contents in saved order.
            oMain.playMain.Game.SiteStack.Clear()
            oMain.playMain.Game.FullSiteStack.Clear()
            Dim sItem As String

            For Each sItem In LoadGame.SiteStack
                oMain.playMain.Game.SiteStack.Add(sItem)
            Next
            For Each sItem In LoadGame.FullSiteStack
                oMain.playMain.Game.FullSiteStack.Add(sItem)
            Next

            'Move Sites to the correct positions
            If LoadGame.Site > 0 Then
                ' A saved site number of 0 or less means no move. Otherwise MoveTo is called with
                ' True for this player and False for the opponent.
                oMain.playMain.MoveTo(LoadGame.Site, True)
            End If
            If LoadGame.OppSite > 0 Then
                oMain.playMain.MoveTo(LoadGame.OppSite, False)
            End If

            ' Second pass, run after every card exists, because a card's attachment target may sit
            ' at a higher index and would not yet exist during the first pass. Both cards are
            ' looked up by UniqueID among pnlTable's controls only.
            For I = 0 To LoadGame.ID.Count - 1
                stUniqueID = LoadGame.UniqueID.Item(I).ToString
                stID = LoadGame.ID.Item(I).ToString
                stAttachedTo = LoadGame.AttachedTo.Item(I).ToString
                If stAttachedTo <> "wibble" Then
                    'Get the Main Card and the Attached Card from the sAttachedTo value
                    copPlayerCard = Nothing
                    copOppCard = Nothing
                    For Each oControl As Control In oMain.playMain.pnlTable.Controls
                        If TypeOf oControl Is ctrlCard Then
                            If CType(oControl, ctrlCard)._Card.UniqueID.ToString = stUniqueID Then
                                copPlayerCard = CType(oControl, ctrlCard)
                            End If
                            If CType(oControl, ctrlCard)._Card.UniqueID.ToString = stAttachedTo Then
                                copOppCard = CType(oControl, ctrlCard)
                            End If
                        End If
                    Next
                    'Attach them, when both are on the table
                    If copPlayerCard IsNot Nothing AndAlso copOppCard IsNot Nothing Then
                        ' PlaceAttachedCards runs on the host card after each link, so a host with
                        ' three attachments is rearranged three times.
                        copPlayerCard.AttachedTo = copOppCard
                        copOppCard.PlaceAttachedCards()
                    End If
                End If
                Progress.barProgress.PerformStep()
            Next

            ' With the board rebuilt, the game is marked running, the bearer menu is disabled, the
            ' deck and hand counts are refreshed and card view is enabled.
            oMain.playMain.InGame = True

            oMain.playMain.mnuPlayBearer.Enabled = False

            oMain.playMain.SetCardsInDeck()
            oMain.playMain.UpdateCardsInHand()

            oMain.mnuCardView.Enabled = True

            oMain.Cursor = Cursors.Default

            Progress.Close()
            Progress = Nothing

            ' LOADGAME is forwarded only after the whole rebuild succeeded; any exception above
            ' skips it.
            Dim sMessage As String = Actions.LOADGAME & Actions.CMDSEP & filename
            If requestedByOpponent = True Then
                If oMain.Server IsNot Nothing Then
                    oMain.Server.Broadcast(Commands.ACTION, sMessage)
                Else
                    If oMain.Client IsNot Nothing Then
                        oMain.Client.BroadCast(Commands.ACTION, sMessage)
                    End If
                End If
            End If

        Catch e As Exception
            ' Restores the cursor, closes any progress window and shows the error. Cards added
            ' before the failure stay on the table.
            LoadGame = Nothing
            oMain.Cursor = Cursors.Default
            If Progress IsNot Nothing Then Progress.Close()
            MessageBox.Show(e.Message & If(e.InnerException Is Nothing, "", e.InnerException.ToString))
            ' Covers a failure inside Deserialize, which happens before the earlier Close.
            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try

    End Sub


#End Region

End Class
