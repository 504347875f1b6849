' Stand-in for the VSTO ribbon types (Microsoft.Office.Tools.Ribbon): a factory that makes tabs,
' groups and buttons, the base class of a ribbon, and the collection through which an add-in
' reaches its ribbons. The host (stubs/ExcelHost) shows the buttons and raises their Click.
Namespace Microsoft.Office.Tools.Ribbon

    Public Class RibbonFactory
        ''' <summary>Every ribbon made with this factory, in the order made.</summary>
        Public ReadOnly Ribbons As New List(Of RibbonBase)

        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab()
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup()
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton()
        End Function
    End Class

    Public Class RibbonBase
        Public ReadOnly Factory As RibbonFactory
        Public ReadOnly Tabs As New List(Of RibbonTab)

        Public Sub New(factory As RibbonFactory)
            Me.Factory = factory
            factory.Ribbons.Add(Me)
        End Sub
    End Class

    Public Class RibbonCollectionBase
        Private ReadOnly _factory As RibbonFactory

        Protected Sub New(factory As RibbonFactory)
            _factory = factory
        End Sub

        ''' <summary>The ribbon of type T that the factory made, made now if there is none.</summary>
        Protected Function GetRibbon(Of T As {RibbonBase, New})() As T
            Dim found = _factory.Ribbons.OfType(Of T)().FirstOrDefault()
            Return If(found, New T())
        End Function
    End Class

    Public Class RibbonTab
        Public Label As String
        Public ReadOnly Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Public Label As String
        Public ReadOnly Items As New List(Of RibbonButton)
    End Class

    Public Class RibbonControlEventArgs
        Inherits EventArgs
        Public ReadOnly Control As RibbonButton

        Public Sub New(control As RibbonButton)
            Me.Control = control
        End Sub
    End Class

    Public Delegate Sub RibbonControlEventHandler(sender As Object, e As RibbonControlEventArgs)

    Public Class RibbonButton
        Public Label As String
        Public Name As String
        Public Event Click As RibbonControlEventHandler

        ''' <summary>What Office does when a person clicks the button.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class
End Namespace
