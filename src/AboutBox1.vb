''' <summary>
''' About box that fills its product name and version labels from the application's assembly
''' information when it loads, and closes itself when OK is clicked.
''' </summary>
Public NotInheritable Class AboutBox1

    'プログラムの名前とバージョンをアセンブリの情報から表示する
    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelProductName.Text = My.Application.Info.ProductName
        LabelVersion.Text = String.Format("バージョン {0}", My.Application.Info.Version.ToString)
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
