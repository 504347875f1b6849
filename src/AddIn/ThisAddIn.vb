Imports Microsoft.Office.Tools.Ribbon

Namespace ValleVan
    ''' <summary>
    ''' The add-in's start, as a VSTO add-in starts: the host hands in the Excel Application it is
    ''' loaded into, the add-in becomes Globals.ThisAddIn and its ribbons are made through the ribbon
    ''' collection.
    ''' </summary>
    Public NotInheritable Class ThisAddIn
        Public Application As Microsoft.Office.Interop.Excel.Application

        ''' <summary>Loads the add-in into the given Excel; returns the ribbons it shows.</summary>
        Public Shared Function Start(application As Microsoft.Office.Interop.Excel.Application) As RibbonBase()
            Globals.ThisAddIn = New ThisAddIn With {.Application = application}
            Globals.Ribbons = New EmailRibbons.EmailRibbonCollection(Globals.Factory)
            Return {Globals.Ribbons.Ribbon1}
        End Function
    End Class

    Friend NotInheritable Class Globals
        Friend Shared ThisAddIn As ThisAddIn
        Friend Shared ReadOnly Factory As New RibbonFactory()
        Friend Shared Ribbons As EmailRibbons.EmailRibbonCollection
    End Class
End Namespace

Namespace OfficeAddIn
    ''' <summary>The MideBex files' spelling of Globals.ThisAddIn.</summary>
    Public Class AddInHost
        Public Shared ReadOnly Property ThisAddIn As ValleVan.ThisAddIn
            Get
                Return ValleVan.Globals.ThisAddIn
            End Get
        End Property
    End Class
End Namespace

Namespace OfficeIntegration
    Public Class AddInHost
        Inherits OfficeAddIn.AddInHost
    End Class
End Namespace
