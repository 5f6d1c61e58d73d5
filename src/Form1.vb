' Builds HTML reports and shows them in the form's web browser, one report per menu item. Every
' handler follows the same pattern: it shows the wait cursor, builds the HTML, assigns it to
' DocumentText, reports any exception in a message box and restores the cursor in Finally. The
' metaverse and attribute-flow reports call ExportData first, then turn XML into HTML with an XSLT
' stylesheet. The two connector reports pass a connector name to GetMaStats instead.
Option Explicit On
Option Strict On

Imports System.Xml

Public Class Form1
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts the browser on an empty page, so it shows nothing until a menu choice assigns
        ' report HTML.
        WebBrowser1.Navigate("about:blank")
    End Sub

    Private Sub MetaverseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MetaverseToolStripMenuItem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ExportData()
            Dim FilePath As String = GetMVFilePath()
            Dim MVXML As New XmlDocument
            MVXML.Load(FilePath)

            WebBrowser1.DocumentText = Transform("ActiveMetaverseDesign.XSLT", MVXML, "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Get Metaverse Configuration")
        Finally
            ' Finally restores the cursor whether the report succeeds or throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub WindowsAzureActiveDirectoryConnectorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WindowsAzureActiveDirectoryConnectorToolStripMenuItem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The two connector handlers differ only in the name passed here.
            WebBrowser1.DocumentText = GetMaStats("Windows Azure Active Directory Connector")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Get Management Agent Info Error")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ActiveDirectoryConnectorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActiveDirectoryConnectorToolStripMenuItem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            WebBrowser1.DocumentText = GetMaStats("Active Directory Connector")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Get Management Agent Info Error")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub AttributeFlowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttributeFlowToolStripMenuItem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ExportData()
            Dim MaData As XmlElement
            Dim MAXml As New XmlDocument

            ' Builds a fixed skeleton before the Get calls run, and hands the ma-data element to
            ' GetMaConfig together with its owning document.
            MAXml.LoadXml("<mv-population><mv-object-types/></mv-population>")
            MaData = MAXml.CreateElement("ma-data")
            MAXml.DocumentElement.AppendChild(MaData)

            GetMaConfig(MAXml, MaData)
            GetImportFlows(MAXml)

            GetExportFlows(MAXml)

            WebBrowser1.DocumentText = Transform("AttributeFlows.XSLT", MAXml, "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Get Management Agent Info Error")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
