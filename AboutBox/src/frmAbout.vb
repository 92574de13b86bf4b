''' <summary>
''' Inherits About, adding its own icon and a 296-pixel client height, which shows all of
''' About's controls down to the warning text (y = 288).
''' </summary>
Public Class frmAbout

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
