'------------------------------------------------------------------------------
' The part of ThisAddIn that the Office tools generate: the host application field, Globals and
' the creation of the ribbons.
'------------------------------------------------------------------------------
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Friend WithEvents Application As Microsoft.Office.Interop.Excel.Application

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Globals.Factory = New Microsoft.Office.Tools.Excel.ApplicationFactory()
        Globals.ThisAddIn = Me
        Me.Application = CType(Me.HostApplication, Microsoft.Office.Interop.Excel.Application)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.RibbonBase()
        Return New Microsoft.Office.Tools.Ribbon.RibbonBase() {New Ribbon1()}
    End Function
End Class

<Global.System.Diagnostics.DebuggerNonUserCode()> _
Partial Friend NotInheritable Class Globals

    Private Sub New()
        MyBase.New()
    End Sub

    Private Shared _ThisAddIn As ThisAddIn
    Private Shared _factory As Microsoft.Office.Tools.Excel.ApplicationFactory
    Private Shared _ThisRibbonCollection As ThisRibbonCollection

    Friend Shared Property ThisAddIn() As ThisAddIn
        Get
            Return _ThisAddIn
        End Get
        Set(ByVal value As ThisAddIn)
            _ThisAddIn = value
        End Set
    End Property

    Friend Shared Property Factory() As Microsoft.Office.Tools.Excel.ApplicationFactory
        Get
            Return _factory
        End Get
        Set(ByVal value As Microsoft.Office.Tools.Excel.ApplicationFactory)
            _factory = value
            _ThisRibbonCollection = Nothing
        End Set
    End Property

    Friend Shared ReadOnly Property Ribbons() As ThisRibbonCollection
        Get
            If (_ThisRibbonCollection Is Nothing) Then
                _ThisRibbonCollection = New ThisRibbonCollection(_factory.GetRibbonFactory())
            End If
            Return _ThisRibbonCollection
        End Get
    End Property
End Class
