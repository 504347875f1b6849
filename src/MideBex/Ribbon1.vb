Imports Microsoft.Office.Tools.Ribbon

Namespace MideBex
    ''' <summary>The add-in's ribbon tab: one button for each screen that nothing else opens.</summary>
    Public Class Ribbon1
        Inherits RibbonBase

        ''' <summary>
        ''' The constructor nests these: the three buttons go in Group1, Group1 goes in Tab1, and
        ''' Tab1 goes in the ribbon's Tabs.
        ''' </summary>
        Friend Tab1 As RibbonTab
        Friend Group1 As RibbonGroup
        Friend WithEvents ButtonDZC As RibbonButton
        Friend WithEvents Button分发 As RibbonButton
        Friend WithEvents ButtonOutlook As RibbonButton

        Public Sub New()
            ' The base is built with the factory from ValleVan.Globals, and the inherited Factory
            ' then creates each control below.
            MyBase.New(ValleVan.Globals.Factory)
            Tab1 = Factory.CreateRibbonTab()
            Group1 = Factory.CreateRibbonGroup()
            ButtonDZC = Factory.CreateRibbonButton()
            Button分发 = Factory.CreateRibbonButton()
            ButtonOutlook = Factory.CreateRibbonButton()
            Tab1.Label = "邮件"
            Group1.Label = "分发邮件"
            ButtonDZC.Label = "注册码"
            ButtonDZC.Name = "ButtonDZC"
            Button分发.Label = "分发邮件"
            Button分发.Name = "Button分发"
            ButtonOutlook.Label = "Outlook分发邮件"
            ButtonOutlook.Name = "ButtonOutlook"
            ' Buttons appear in the order they are added, so 注册码 comes last even though its button
            ' is created first.
            Group1.Items.Add(Button分发)
            Group1.Items.Add(ButtonOutlook)
            Group1.Items.Add(ButtonDZC)
            Tab1.Groups.Add(Group1)
            Tabs.Add(Tab1)
        End Sub

        Private Sub ButtonDZC_Click(sender As Object, e As RibbonControlEventArgs) Handles ButtonDZC.Click
            ' Each click creates a new DZC window, so repeated clicks open separate copies.
            Dim form As New ValleVan.DZC
            form.Show()
        End Sub

        Private Sub Button分发_Click(sender As Object, e As RibbonControlEventArgs) Handles Button分发.Click
            ' 中收人 hands its list back to 分发 when pdkqng is "NQ".
            ValleVan.pdkqng = "NQ"
            ' This shows the 分发 form held by Module1 rather than creating a new one, and pdkqng is
            ' set before it is shown.
            ValleVan.Module1.分发.Show()
        End Sub

        Private Sub ButtonOutlook_Click(sender As Object, e As RibbonControlEventArgs) Handles ButtonOutlook.Click
            ' Any other value than "NQ" sends 中收人's list back to OTYX.
            ValleVan.pdkqng = ""
            ValleVan.Module1.OTYX.Show()
        End Sub
    End Class
End Namespace
