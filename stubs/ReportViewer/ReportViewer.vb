' Stand-in for Microsoft ReportViewer's WinForms control: RefreshReport shows each data set of
' the embedded RDLC as a plain read-only grid filled from the data source of the same name.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Microsoft.Reporting.WinForms

    Public Class RenderingCompleteEventArgs
        Inherits EventArgs
    End Class

    Public Class ReportViewer
        Inherits UserControl

        Private _LocalReport As New LocalReport

        Public Event RenderingComplete(ByVal sender As Object, ByVal e As RenderingCompleteEventArgs)

        Public Sub New()
            AutoScroll = True
        End Sub

        Public ReadOnly Property LocalReport As LocalReport
            Get
                Return _LocalReport
            End Get
        End Property

        ''' <summary>
        ''' One labelled grid per data set that has a data source, stacked in the order of the
        ''' RDLC; then raises RenderingComplete.
        ''' </summary>
        Public Sub RefreshReport()
            Dim doc As Xml.XmlDocument = _LocalReport.LoadDefinition()
            SuspendLayout()
            Controls.Clear()
            For Each dataSet As Xml.XmlElement In doc.SelectNodes("//*[local-name()='DataSet']")
                Dim name As String = dataSet.GetAttribute("Name")
                For Each source As ReportDataSource In _LocalReport.DataSources
                    If source.Name = name Then
                        AddStacked(New Label With {.Text = name, .AutoSize = True, .Dock = DockStyle.Top})
                        AddStacked(MakeGrid(dataSet, source.Value))
                        Exit For
                    End If
                Next
            Next
            ResumeLayout()
            RaiseEvent RenderingComplete(Me, New RenderingCompleteEventArgs)
        End Sub

        ''' <summary>
        ''' Top-docked controls stack from the last in front; bringing each new one to the front
        ''' puts it below those added before.
        ''' </summary>
        Private Sub AddStacked(ByVal c As Control)
            Controls.Add(c)
            c.BringToFront()
        End Sub

        Private Function MakeGrid(ByVal dataSet As Xml.XmlElement, ByVal value As Object) As DataGridView
            Dim grid As New DataGridView
            grid.ReadOnly = True
            grid.AllowUserToAddRows = False
            grid.AllowUserToDeleteRows = False
            grid.RowHeadersVisible = False
            grid.Dock = DockStyle.Top

            Dim dataFields As New List(Of String)
            For Each field As Xml.XmlElement In dataSet.SelectNodes("*[local-name()='Fields']/*[local-name()='Field']")
                Dim dataField As Xml.XmlNode = field.SelectSingleNode("*[local-name()='DataField']")
                dataFields.Add(If(dataField Is Nothing, "", dataField.InnerText))
                grid.Columns.Add(field.GetAttribute("Name"), field.GetAttribute("Name"))
            Next

            For Each item As Object In Items(value)
                Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(item)
                Dim cells(dataFields.Count - 1) As Object
                For i As Integer = 0 To dataFields.Count - 1
                    Dim p As PropertyDescriptor = properties.Find(dataFields(i), True)
                    If p IsNot Nothing Then cells(i) = p.GetValue(item)
                Next
                grid.Rows.Add(cells)
            Next

            grid.Height = grid.ColumnHeadersHeight + grid.Rows.Count * grid.RowTemplate.Height + 4
            Return grid
        End Function

        ''' <summary>
        ''' The rows of a data source: a list (a BindingSource, an IList, a DataTable's view) gives its
        ''' items, any other object is one row.
        ''' </summary>
        Private Function Items(ByVal value As Object) As IEnumerable
            Dim list As Object = ListBindingHelper.GetList(value)
            If list Is Nothing Then Return New Object() {}
            If TypeOf list Is IEnumerable AndAlso Not TypeOf list Is String Then Return DirectCast(list, IEnumerable)
            Return New Object() {list}
        End Function
    End Class

End Namespace
