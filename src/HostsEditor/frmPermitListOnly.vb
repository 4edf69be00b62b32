Imports W10MPCL
Imports DevComponents.AdvTree

Namespace HostsEditor
Public Class frmPermitListOnly
    ' frmMain_Load sets this before btnXPermit can open the form.
    Public Shared o_frmMain As frmMain

    Private Sub frmPermitListOnly_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MultiLanguage()
        SetDPIScale()

        ' Only rows with a real address are permitted; 0.0.0.0, an empty IP or a non-address is
        ' blocked or unavailable.
        For Each node As Node In o_frmMain.atHostEditor.Nodes
            Dim ip As String = node.Cells(1).Text
            If ip <> "0.0.0.0" AndAlso IsIPAddress(ip) Then
                lvPermit.Items.Add(New ListViewItem({node.Text, ip, node.Cells(2).Text}))
            End If
        Next
    End Sub

    Private Sub MultiLanguage()
        ' English keeps the designer's texts.
        If W10MPCL.MultiLanguage.CurrentLanguage <> W10MPCL.MultiLanguage.LanguageType.English.ToString Then
            W10MPCL.MultiLanguage.ComponentUpdateLangText(Me, 457)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(chHost, 2705)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(chStatus, 413)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(btnXClose, 5)
        End If
    End Sub

    Private Sub SetDPIScale()
        FormSetting.SetFormAllControlsFontSize(Me)
    End Sub

    Private Sub btnXClose_Click(sender As Object, e As EventArgs) Handles btnXClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
