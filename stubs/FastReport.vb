' Stand-in for the FastReport .NET report engine (Report, Preview.PreviewControl,
' Design.StandardDesigner.DesignerControl, Utils), a renderer that is not to be had here. A Report loads
' and saves its report file (.frx, XML) as it is, lets the code repoint the file's data connections, and
' keeps the data the code registers; "showing" it lists that data in grids in its preview control. The
' designer control shows the report's registered data and its file text, which can be edited and saved.
' Only the members the program calls.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml

Namespace FastReport

''' <summary>Preview tool buttons (kept as set; the stand-in preview has no tool bar).</summary>
<Flags()>
Public Enum PreviewButtons
    None = 0
    Print = 1
    Save = 2
    Find = 4
    Zoom = 8
    Navigator = 16
End Enum

Public Class Report
    Inherits Component

    Private document As XmlDocument
    Private ReadOnly reportDictionary As New Global.FastReport.Data.Dictionary(Me)
    Private ReadOnly info As New ReportInfo(Me)
    Private ReadOnly registered As New List(Of KeyValuePair(Of String, DataTable))

    ''' <summary>The preview control that Show renders into; when none is set Show opens a window.</summary>
    Public Property Preview As Global.FastReport.Preview.PreviewControl

    Public Sub New()
        document = New XmlDocument()
        document.LoadXml("<?xml version=""1.0"" encoding=""utf-8""?><Report><Dictionary/></Report>")
    End Sub

    Public ReadOnly Property Dictionary As Global.FastReport.Data.Dictionary
        Get
            Return reportDictionary
        End Get
    End Property

    Public ReadOnly Property ReportInfo As ReportInfo
        Get
            Return info
        End Get
    End Property

    Friend ReadOnly Property Root As XmlElement
        Get
            Return document.DocumentElement
        End Get
    End Property

    ''' <summary>The data registered with RegisterData, in order, by name.</summary>
    Friend ReadOnly Property RegisteredData As List(Of KeyValuePair(Of String, DataTable))
        Get
            Return registered
        End Get
    End Property

    ''' <summary>Loads the report file; a file that is not a report (XML) throws.</summary>
    Public Sub Load(ByVal fileName As String)
        LoadFromString(File.ReadAllText(LocalPath(fileName)))
    End Sub

    ''' <summary>Saves the report file, making its folder when there is none.</summary>
    Public Sub Save(ByVal fileName As String)
        Dim target As String = LocalPath(fileName)
        Dim folder As String = Path.GetDirectoryName(target)
        If folder <> "" Then Directory.CreateDirectory(folder)
        document.Save(target)
    End Sub

    ''' <summary>The program builds its paths with "\"; on this system the separator is "/".</summary>
    Friend Shared Function LocalPath(ByVal fileName As String) As String
        If Path.DirectorySeparatorChar = "\"c Then Return fileName
        Return fileName.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    Friend Sub LoadFromString(ByVal text As String)
        Dim loaded As New XmlDocument()
        loaded.LoadXml(text)
        document = loaded
    End Sub

    Friend Function SaveToString() As String
        Using writer As New StringWriter()
            document.Save(writer)
            Return writer.ToString()
        End Using
    End Function

    ''' <summary>Registers a data table under a name (a name used again replaces the earlier table).</summary>
    Public Sub RegisterData(ByVal data As DataTable, ByVal name As String)
        registered.RemoveAll(Function(item) item.Key = name)
        registered.Add(New KeyValuePair(Of String, DataTable)(name, data))
    End Sub

    ''' <summary>Prepares the report (its registered data) and shows it in Preview, or in a window of its own.</summary>
    Public Sub Show()
        If Preview Is Nothing Then
            Dim window As New Form()
            Dim control As New Global.FastReport.Preview.PreviewControl()
            control.Dock = DockStyle.Fill
            window.Text = ReportInfo.Name
            window.Size = New Size(800, 600)
            window.Controls.Add(control)
            control.ShowPrepared(Me)
            window.Show()
        Else
            Preview.ShowPrepared(Me)
        End If
    End Sub
End Class

Public Class ReportInfo
    Private ReadOnly owner As Report

    Friend Sub New(ByVal report As Report)
        owner = report
    End Sub

    ''' <summary>Kept in the report file as the root's ReportInfo.Name attribute.</summary>
    Public Property Name As String
        Get
            Return owner.Root.GetAttribute("ReportInfo.Name")
        End Get
        Set(ByVal value As String)
            owner.Root.SetAttribute("ReportInfo.Name", If(value, ""))
        End Set
    End Property
End Class

End Namespace

Namespace FastReport.Data

''' <summary>The report's dictionary: the data connections that the report file declares.</summary>
Public Class Dictionary
    Private ReadOnly owner As Report

    Friend Sub New(ByVal report As Report)
        owner = report
    End Sub

    Public ReadOnly Property Connections As ConnectionCollection
        Get
            Return New ConnectionCollection(owner)
        End Get
    End Property
End Class

''' <summary>The connection elements (…Connection) under the file's Dictionary element.</summary>
Public Class ConnectionCollection
    Private ReadOnly items As New List(Of DataConnectionBase)

    Friend Sub New(ByVal report As Report)
        For Each node As XmlNode In report.Root.ChildNodes
            If node.NodeType = XmlNodeType.Element AndAlso node.Name = "Dictionary" Then
                For Each child As XmlNode In node.ChildNodes
                    If child.NodeType = XmlNodeType.Element AndAlso child.Name.EndsWith("Connection") Then
                        items.Add(New DataConnectionBase(CType(child, XmlElement)))
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>Throws when the file declares no connection at that index.</summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As DataConnectionBase
        Get
            Return items(index)
        End Get
    End Property
End Class

Public Class DataConnectionBase
    Private ReadOnly element As XmlElement

    Friend Sub New(ByVal node As XmlElement)
        element = node
    End Sub

    Public Property ConnectionString As String
        Get
            Return element.GetAttribute("ConnectionString")
        End Get
        Set(ByVal value As String)
            element.SetAttribute("ConnectionString", If(value, ""))
        End Set
    End Property
End Class

End Namespace

Namespace FastReport.Utils

Public Enum UIStyle
    Office2003
    Office2007Blue
    Office2007Silver
End Enum

''' <summary>The user interface texts: LoadLocale reads a locale file (XML) and keeps it.</summary>
Public NotInheritable Class Res
    Private Sub New()
    End Sub

    Private Shared locale As XmlDocument

    Public Shared Sub LoadLocale(ByVal fileName As String)
        Dim loaded As New XmlDocument()
        loaded.Load(Report.LocalPath(fileName))
        locale = loaded
    End Sub
End Class

''' <summary>The settings tree, held in memory.</summary>
Public NotInheritable Class Config
    Private Sub New()
    End Sub

    Private Shared ReadOnly rootItem As New XmlItem("Config")

    Public Shared ReadOnly Property Root As XmlItem
        Get
            Return rootItem
        End Get
    End Property
End Class

''' <summary>One settings item: named child items and named properties.</summary>
Public Class XmlItem
    Private ReadOnly children As New List(Of XmlItem)
    Private ReadOnly properties As New Dictionary(Of String, String)

    Public Property Name As String

    Public Sub New()
        Me.New("")
    End Sub

    Public Sub New(ByVal itemName As String)
        Name = itemName
    End Sub

    ''' <summary>The child item of that name; it is added when there is none.</summary>
    Public Function FindItem(ByVal itemName As String) As XmlItem
        For Each child As XmlItem In children
            If child.Name = itemName Then Return child
        Next
        Dim added As New XmlItem(itemName)
        children.Add(added)
        Return added
    End Function

    Public Sub SetProp(ByVal propName As String, ByVal value As String)
        properties(propName) = value
    End Sub
End Class

End Namespace

Namespace FastReport.Preview

''' <summary>Shows a prepared report: one read-only grid per registered data source.</summary>
Public Class PreviewControl
    Inherits UserControl

    Private ReadOnly pages As New TabControl()

    Public Property Buttons As PreviewButtons = PreviewButtons.None
    Public Property UIStyle As Utils.UIStyle = Utils.UIStyle.Office2007Blue

    Public Sub New()
        pages.Dock = DockStyle.Fill
        Controls.Add(pages)
    End Sub

    Friend Sub ShowPrepared(ByVal report As Report)
        pages.TabPages.Clear()
        For Each item As KeyValuePair(Of String, DataTable) In report.RegisteredData
            Dim page As New TabPage(If(item.Key = "", item.Value.TableName, item.Key))
            Dim grid As New DataGridView()
            grid.Dock = DockStyle.Fill
            grid.ReadOnly = True
            grid.AllowUserToAddRows = False
            grid.AllowUserToDeleteRows = False
            grid.DataSource = item.Value
            page.Controls.Add(grid)
            pages.TabPages.Add(page)
        Next
    End Sub
End Class

End Namespace

Namespace FastReport.Design.StandardDesigner

''' <summary>
''' Designs a report: the left pane lists the registered data and its columns, the right pane holds the
''' report file's text; each edit that is a well-formed report file becomes the report's layout.
''' </summary>
Public Class DesignerControl
    Inherits UserControl
    Implements ISupportInitialize

    Private ReadOnly split As New SplitContainer()
    Private ReadOnly dataTree As New TreeView()
    Private ReadOnly layoutText As New TextBox()
    Private designed As New Global.FastReport.Report()
    Private filling As Boolean = False

    Public Property AskSave As Boolean
    ''' <summary>The saved arrangement of the designer's panes.</summary>
    Public Property LayoutState As String
    Public Property UIStyle As Utils.UIStyle = Utils.UIStyle.Office2007Blue

    Public Sub New()
        split.Dock = DockStyle.Fill
        dataTree.Dock = DockStyle.Fill
        layoutText.Dock = DockStyle.Fill
        layoutText.Multiline = True
        layoutText.ScrollBars = ScrollBars.Both
        layoutText.WordWrap = False
        split.Panel1.Controls.Add(dataTree)
        split.Panel2.Controls.Add(layoutText)
        Controls.Add(split)
        AddHandler layoutText.TextChanged, AddressOf LayoutText_TextChanged
        RefreshLayout()
    End Sub

    Public Property Report As Global.FastReport.Report
        Get
            Return designed
        End Get
        Set(ByVal value As Global.FastReport.Report)
            designed = value
            RefreshLayout()
        End Set
    End Property

    ''' <summary>Shows the current report again: its data and its file text.</summary>
    Public Sub RefreshLayout()
        dataTree.Nodes.Clear()
        layoutText.Clear()
        If designed Is Nothing Then Exit Sub
        For Each item As KeyValuePair(Of String, DataTable) In designed.RegisteredData
            Dim node As TreeNode = dataTree.Nodes.Add(If(item.Key = "", item.Value.TableName, item.Key))
            For Each column As DataColumn In item.Value.Columns
                node.Nodes.Add(column.ColumnName)
            Next
        Next
        dataTree.ExpandAll()
        filling = True
        layoutText.Text = designed.SaveToString()
        filling = False
    End Sub

    Private Sub LayoutText_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If filling OrElse designed Is Nothing Then Exit Sub
        Try
            designed.LoadFromString(layoutText.Text)
        Catch ex As XmlException
            ' Not (yet) a well-formed report file: the report keeps its last good layout.
        End Try
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        SuspendLayout()
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        ResumeLayout()
    End Sub
End Class

End Namespace
