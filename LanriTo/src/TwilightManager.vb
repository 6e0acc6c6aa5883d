' Tracks a twilight counter clamped to 0–999 and a threat count clamped to 0–99, shows each on a
' label, and reports changes through events. Button handlers send fixed deltas to UpdateTwilight
' and UpdateThreats, which clamp, refresh the label and raise an event. ChangeTwilight and
' ResetTwilight write the same field and label without raising one. The opponent's threat count
' and hand size are shown but not tracked further.
Option Explicit On
Imports System.Math

Public Class TwilightManager

    Public Event TwilightChanged(ByVal Value As Integer)
    Public Event TwilightReset()
    Public Event ThreatsChanged(ByVal Value As Integer)

    Dim _Twi As Integer = 0
    Dim _ThrOpp As Integer = 0
    Dim _Thr As Integer = 0


    Public Sub SetOppCards(ByVal Cards As Integer)

        lblOppCards.Text = "Opp. Hand: " & Cards

    End Sub

    Public Sub ChangeTwilight(ByVal Modifier As Integer)

        ' The total is clamped after adding: 997 plus 5 gives 999, and 2 minus 5 gives 0.
        _Twi += Modifier
        If _Twi < 0 Then _Twi = 0
        If _Twi > 999 Then _Twi = 999

        lblCurTwi.Text = _Twi.ToString
    End Sub

    Public Sub ResetTwilight()

        _Twi = 0
        lblCurTwi.Text = _Twi.ToString
    End Sub

    Private Sub UpdateTwilight(ByVal Value As Integer)

        _Twi += Value
        If _Twi < 0 Then _Twi = 0
        If _Twi > 999 Then _Twi = 999
        lblCurTwi.Text = _Twi.ToString

        ' Passes the requested delta, not the clamped total, so a +5 at 999 still reports 5.
        OnTwilightChanged(Value)

    End Sub

    Public Sub UpdateThreats(ByVal Value As Integer)

        _Thr += Value
        If _Thr < 0 Then _Thr = 0
        If _Thr > 99 Then _Thr = 99
        lblThreatsMine.Text = _Thr.ToString

        ' Unlike twilight, listeners get the clamped total rather than the delta.
        OnThreatsChanged(_Thr)
    End Sub

    Public Sub UpdateThreatsOpp(ByVal Value As Integer)

        ' Replaces rather than adds, so callers pass the opponent's full count.
        _ThrOpp = Value
        If _ThrOpp < 0 Then _ThrOpp = 0
        If _ThrOpp > 99 Then _ThrOpp = 99
        lblThreatsOpp.Text = "Threats Opp: " & _ThrOpp.ToString

    End Sub
    Private Sub OnTwilightReset()

        RaiseEvent TwilightReset()

    End Sub

    Private Sub OnTwilightChanged(ByVal Value As Integer)

        RaiseEvent TwilightChanged(Value)

    End Sub

    Public Sub OnThreatsChanged(ByVal Value As Integer)

        RaiseEvent ThreatsChanged(Value)

    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        _Twi = 0
        ' With _Twi already 0, this refreshes the label and raises TwilightChanged with 0 before
        ' TwilightReset fires.
        UpdateTwilight(0)
        OnTwilightReset()
    End Sub


    Private Sub ThreatAdd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThreatAdd.Click

        UpdateThreats(1)

    End Sub

    Private Sub ThreatRemove(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThreatRemove.Click

        UpdateThreats(-1)

    End Sub

    Private Sub Less5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLess5.Click
        UpdateTwilight(-5)

    End Sub

    Private Sub Less3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLess3.Click
        UpdateTwilight(-3)

    End Sub

    Private Sub btnLess1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLess1.Click
        UpdateTwilight(-1)

    End Sub
    Private Sub Plus1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlus1.Click
        UpdateTwilight(1)

    End Sub
    Private Sub Plus3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlus3.Click
        UpdateTwilight(3)

    End Sub
    Private Sub Plus5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlus5.Click
        UpdateTwilight(5)

    End Sub

    Public ReadOnly Property Twilight() As Integer
        Get
            ' Parses the label, so it returns whatever total was last written there.
            Return Convert.ToInt32(lblCurTwi.Text)
        End Get

    End Property

    Public ReadOnly Property Threats() As Integer
        Get
            Return Convert.ToInt32(lblThreatsMine.Text)
        End Get
    End Property

End Class
