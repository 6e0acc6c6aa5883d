Partial Public Class Progress

    ''' <summary>
    ''' Callers in the assembly drive the Friend barProgress directly; Step is 1.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
