''' <summary>
''' Inherits About, adding its own icon and a 270-pixel client height.
''' </summary>
Public Class frmAbout

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
