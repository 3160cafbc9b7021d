''' <summary>
''' 關於表單類
''' </summary>
Public NotInheritable Class About

#Region "－－－－－－表單方法－－－－－－"

    '窗體載入
    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '初始化標題
        Dim ApplicationTitle As String
        ' An empty Title falls back to the assembly name without its extension; the result stays
        ' in this local.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = _
                System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

    End Sub

    '窗體關閉
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub LabelProductName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    
#End Region

   

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The address is passed here directly, so editing LinkLabel1's text does not change where
        ' a click goes.
        System.Diagnostics.Process.Start("http://www.rf-instruments.example")
    End Sub
End Class
