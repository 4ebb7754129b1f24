Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class ClassicHatForm

    Public HatSize As Integer = 5

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub ClassicHatForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSize.Text = HatSize.ToString
    End Sub

    Private Sub txtSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSize.TextChanged
        Try
            ' This parses on every edit. Text that is empty, not an integer or out of range keeps
            ' the last valid value, so typing "12a" leaves 12.
            HatSize = Convert.ToInt32(txtSize.Text)
        Catch ex As Exception
        End Try
    End Sub

End Class
