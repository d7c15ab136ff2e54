Public Class Splash

    ''' <summary>
    ''' Controls declared in the designer file stay Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub
End Class
