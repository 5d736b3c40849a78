' Plain stand-in for the Crystal Reports WPF viewer and report engine: it renders nothing and only
' shows which report file was loaded.
Imports System.Windows
Imports System.Windows.Controls

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportClass
        Public Property FileName As String

        ''' <summary>
        ''' Load only records the file name and opens nothing, unlike the Crystal Reports engine,
        ''' which reads the report file and fails on a missing one.
        ''' </summary>
        Public Sub Load(fileName As String)
            Me.FileName = fileName
        End Sub
    End Class
End Namespace

Namespace SAPBusinessObjects.WPF.Viewer
    Public Class CrystalReportsViewer
        Inherits ContentControl

        Public Property Owner As Window
        Public ReadOnly Property ViewerCore As New ViewerCore(Me)
    End Class

    Public Class ViewerCore
        Private ReadOnly viewer As CrystalReportsViewer
        Private source As Object

        Public Sub New(viewer As CrystalReportsViewer)
            Me.viewer = viewer
        End Sub

        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(value As Object)
                source = value
                ' The viewer shows the loaded report's file name as plain text, where the real
                ' viewer renders the report; a source that is not a ReportClass throws here on the
                ' cast.
                viewer.Content = CType(value, CrystalDecisions.CrystalReports.Engine.ReportClass).FileName
            End Set
        End Property
    End Class
End Namespace
