' Keeps one group of accounts in a typed accounts table and mirrors it to an XML file named after
' the group, rewriting that file whenever rows change, are deleted or added, or the table is
' cleared. Imports read either a line format headed "DB Version: 101" or the table's own XML, and
' both pass each row through ImportRow, which skips any row whose AccountKey already matches.
' Exports choose the line format or XML from the ".adf" extension. Every lookup uses a LIKE
' '%...%' substring match on AccountKey, so one key can match several rows and only the first is
' used. The grid subclass starts a row drag once the pointer leaves a small box around the left
' press.
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.IO

Namespace GridPage
Public NotInheritable Class AccTable

	Private WithEvents _acctList As New Data.AccountsDataTable
	Private _filename As String
	Private WithEvents _bindingSrc As New BindingSource

	Public Sub New(ByVal name As String)
        ' Only the extension is added, so the file lands in the current working directory under
        ' the group name.
        _filename = name & ".accdb"
		If IO.File.Exists(_filename) Then
            _acctList.ReadXml(_filename)
		Else
			' A new group gets its file at once.
			Me.Row_Changed()
        End If

		' The handlers are attached after ReadXml, so loading does not rewrite the file being
		' read; relaxed delegate conversion lets the argument-less Row_Changed handle all four
		' events.
		AddHandler _acctList.RowChanged, AddressOf Row_Changed
		AddHandler _acctList.RowDeleted, AddressOf Row_Changed
		AddHandler _acctList.TableNewRow, AddressOf Row_Changed
		AddHandler _acctList.TableCleared, AddressOf Row_Changed
		_bindingSrc.DataSource = Me._acctList
	End Sub

	''' <summary>
	''' Clearing first fires TableCleared, which rewrites the file, so the delete must come after it
	''' or the file would reappear; afterwards the table is Nothing and the instance cannot be used.
	''' </summary>
	Public Sub Destroy()
		Me._acctList.Clear()
		IO.File.Delete(_filename)
		Me._acctList.Dispose()
		Me._acctList = Nothing
	End Sub

	''' <summary>
	''' str is a DataView sort expression, a column name optionally followed by ASC or DESC.
	''' </summary>
	Public Sub Sort(ByVal str As String)
		' Clear fires TableCleared, which writes the emptied file before the rows are copied back.
		Dim sortedtable As DataTable = New DataView(Me._acctList, "", str, DataViewRowState.CurrentRows).ToTable
		Me._acctList.Clear()
		For Each row In sortedtable.Rows
			Me._acctList.ImportRow(row)
		Next
		sortedtable = Nothing
		' The final write leaves the file holding the rows in their sorted order.
		Me.Row_Changed()
	End Sub

	''' <summary>
	''' Returns True when a matching key already exists and nothing is added, and False after
	''' adding; with id "AB", an existing key "XABY" blocks the add.
	''' </summary>
	Public Function AddAcct(ByVal name As String, ByVal id As String, ByVal sig As String, Optional ByVal comment As String = "Created by FLDSW ID Generator") As Boolean
		Dim queryrows = Me._acctList.Select("AccountKey LIKE '%" & id & "%'")
		If queryrows.Length = 0 Then
			Me._acctList.AddAccountsRow(name, id, sig, comment)
			Return False
		End If
		Return True
	End Function

	''' <summary>
	''' Every row whose key contains id is deleted, and each deletion rewrites the file through
	''' RowDeleted.
	''' </summary>
	Public Sub DelAcct(ByVal id As String)
		Dim deletedrows = Me._acctList.Select("AccountKey LIKE '%" & id & "%'")
		If deletedrows.Length > 0 Then
			For Each row In deletedrows
				row.Delete()
			Next
		End If
	End Sub

	Private Sub Row_Changed()
		Me._acctList.WriteXml(_filename)
	End Sub

	''' <summary>
	''' Returns column 0 of the first row matching the multiplayer account name stored in the
	''' registry, or "Unknown" when no row matches.
	''' </summary>
	Public Function GetAccName() As String
		Dim key = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Microsoft Games\Freelancer\1.0")
		Dim currid As String = key?.GetValue("MPAccountName")
		Dim queryrows = Me._acctList.Select("AccountKey LIKE '%" & currid & "%'")
		If queryrows.Length = 0 Then Return "Unknown"
		Return queryrows(0)(0)
	End Function

	Public Sub ImportFile(ByVal path As String)
		Dim reader As StreamReader = File.OpenText(path)
		' An empty file has no first line, so it reads as "" and is refused as broken.
		Dim onerow As String = If(reader.ReadLine, "")

		If onerow.Contains("DB Version: 101") Then
			reader.Close()
			FLAMImport(path)
			Return
		ElseIf onerow = "<?xml version=""1.0"" standalone=""yes""?>" Then
			reader.Close()
			ACCDBImport(path)
			Return
		Else
			reader.Close()
			MsgBox("Wrong or broken account file!")
		End If
	End Sub

	''' <summary>
	''' Records follow the header as three field lines, a "&lt;COMENTARIO&gt;" line, any number of
	''' comment lines, then "&lt;/COMENTARIO&gt;".
	''' </summary>
	Public Sub FLAMImport(ByVal path As String)
		Dim lines() As String = File.ReadAllLines(path)
		Dim line As String

		If lines(0).Contains("DB Version:") Then
			Dim numln As Byte = 0
			Dim arr(200) As String
			Dim newrow As Data.AccountsRow
			Dim comment As String = ""
			For Each line In lines.Skip(1)
				' Marker lines are left out of arr, so slots 0 to 2 hold the fields and slot 3
				' onward holds the comment lines.
				If Not line.Contains("COMENTARIO>") Then
					arr(numln) = line
					numln += 1
				End If
				If line = "</COMENTARIO>" Then
					'reconstruct string
					comment = arr(3)
					' Joins the comment lines with CRLF, skipping empty slots; for fields N, K, S
					' and comment lines a and b, arr is N,K,S,a,b and the comment is "a" CRLF "b".
					comment = arr.Skip(4).Where(Function(arrl) Not IsNothing(arrl)).Aggregate(comment, Function(current, arrl) current & vbCrLf & arrl)
					newrow = _acctList.NewRow
					newrow(0) = arr(0)
					newrow(1) = arr(1)
					newrow(2) = arr(2)
					newrow(3) = comment
					' Type 0 is used because the row was made by this table's NewRow and is still
					' detached.
					Me.ImportRow(newrow, 0)
					Array.Clear(arr, 0, arr.Length - 1)
					numln = 0
					comment = ""
				End If
			Next
		Else
			MsgBox("Wrong or broken ADF file!")
		End If
	End Sub

	Public Sub ACCDBImport(ByVal path As String)
		Dim imported As New Data.AccountsDataTable
		Try
			' A failed read is only logged; the row count below then decides, so an unreadable
			' file that yields no rows also logs as empty.
			imported.ReadXml(path)
		Catch ex As Exception
			LogWindow.GetSingleton.AddEvent("Wrong or broken ACCDB format!")
		End Try
		If imported.Rows.Count > 0 Then
			For Each row In imported.Rows
				' Type 1 copies the row, since it belongs to the temporary table.
				Me.ImportRow(row, 1)
			Next
		Else
			LogWindow.GetSingleton.AddEvent("ACCDB is empty!")
		End If
		imported.Clear()
		imported.Dispose()
	End Sub

	''' <summary>
	''' Type 0 adds a detached row from this table, type 1 copies a row owned by another table, and
	''' any other value adds nothing.
	''' </summary>
	Private Sub ImportRow(ByVal row As Data.AccountsRow, Optional ByVal type As Byte = 0)
		Dim queryrows = Me._acctList.Select("AccountKey LIKE '%" & row(1) & "%'")
		If queryrows.Length = 0 Then
			If type = 0 Then
				Me._acctList.AddAccountsRow(row)
			ElseIf type = 1 Then
				Me._acctList.ImportRow(row)
			End If
		Else
			LogWindow.GetSingleton.AddEvent("Account already in list: " + row(0) + " , Local name is " + queryrows(0)(0))
		End If
	End Sub

	Public Sub ExportRows(ByVal table As Data.AccountsDataTable, ByVal path As String)
		' The extension check ignores case; every other extension gets XML.
		If path.ToLower().EndsWith(".adf") Then
			Me.ExportADF(table, path)
		Else
			Me.ExportACCDB(table, path)
		End If
	End Sub

	Public Sub ExportAll(ByVal path As String)
		If path.ToLower().EndsWith(".adf") Then
			Me.ExportADF(Me._acctList, path)
		Else
			Me.ExportACCDB(Me._acctList, path)
		End If
	End Sub

	''' <summary>
	''' Returns column 2 of the first matching row, or "NotFound".
	''' </summary>
	Public Function SearchAcc(ByVal str As String) As String
		Dim queryrows = Me._acctList.Select("AccountKey LIKE '%" & str & "%'")
		If queryrows.Length > 0 Then
			Return queryrows(0)(2)
		End If
		Return "NotFound"
	End Function

	Private Sub ExportACCDB(ByVal table As Data.AccountsDataTable, ByVal path As String)
		table.WriteXml(path)
	End Sub

	''' <summary>
	''' Writes the layout FLAMImport reads, so on reimport the extra "Exported from FLAM-ng" line
	''' joins the comment as its last line.
	''' </summary>
	Private Sub ExportADF(ByVal table As Data.AccountsDataTable, ByVal path As String)
		Using writer As New IO.StreamWriter(path)
			writer.WriteLine("DB Version: 101")
			For Each row In table
				writer.WriteLine(row(0))
				writer.WriteLine(row(1))
				writer.WriteLine(row(2))
				writer.WriteLine("<COMENTARIO>")
				' Write puts out the comment as-is, embedded line breaks included, and the empty
				' WriteLine ends its last line.
				writer.Write(row(3))
				writer.WriteLine("")
				writer.WriteLine("Exported from FLAM-ng")
				writer.WriteLine("</COMENTARIO>")
			Next
			writer.Close()
		End Using
	End Sub

	Public ReadOnly Property BSrc As BindingSource
		Get
			Return Me._bindingSrc
		End Get
	End Property

	''' <summary>
	''' The default indexer returns every row whose key contains acckey, possibly none.
	''' </summary>
	Default Public ReadOnly Property FindT(ByVal acckey As String) As DataRow()
		Get
			Return Me._acctList.Select("AccountKey LIKE '%" & acckey & "%'")
		End Get
	End Property

	Public ReadOnly Property FileName As String
		Get
			Return Me._filename
		End Get
	End Property

	''' <summary>
	''' The getter returns the file name with its ".accdb" extension, the same value as FileName.
	''' </summary>
	Public Property GroupName As String
		Get
			Return Me._filename
		End Get
		Set(value As String)
			If value = "" Then Return
			' The old file is deleted before writing under the new name, so a rename leaves a
			' single file.
			If File.Exists(Me._filename) Then File.Delete(Me._filename)
			Me._filename = value & ".accdb"
			Me._acctList.WriteXml(_filename)
		End Set
	End Property

End Class

Public Class DD_DataGridView
    Inherits DataGridView

    Public Sub New()
        Me.AllowMultiRowDrag = False
    End Sub

    Public Property AllowMultiRowDrag As Boolean

    ''' <summary>
    ''' The box is Rectangle.Empty when the last press was not a left press on a row, which blocks
    ''' any drag.
    ''' </summary>
    Dim _dragBoxFromMouseDown As Rectangle
    Dim _rowIndexFromMouseDown As Integer
    Dim _lastLeftMouseDownArgs As MouseEventArgs

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A left press on a row records that row and the box the pointer must leave to start a drag.
        _rowIndexFromMouseDown = Me.HitTest(e.X, e.Y).RowIndex
        If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso _rowIndexFromMouseDown > -1 Then
            _lastLeftMouseDownArgs = e
            Dim dragSize As Size = SystemInformation.DragSize
            ' The box is centred on the press; with a 4 by 4 drag size, a press at (100,50) gives
            ' a box from (98,48), and a move to (103,50) falls outside it.
            _dragBoxFromMouseDown = New Rectangle(New Point(e.X - dragSize.Width \ 2, e.Y - dragSize.Height \ 2), dragSize)
        Else
            _lastLeftMouseDownArgs = Nothing
            _dragBoxFromMouseDown = Rectangle.Empty
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        If _lastLeftMouseDownArgs IsNot Nothing AndAlso
                    ((e.Button And MouseButtons.Left) = MouseButtons.Left) AndAlso
                    Me.AllowMultiRowDrag = True Then
            ' With multi-row drag on, the stored left press is passed again to the base handler
            ' before the release is handled.
            MyBase.OnMouseDown(_lastLeftMouseDownArgs)
        End If
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' 1. LeftMouseButton is down, if caller is mouseUp event
        ' 2. The drag event MUST be distance away from the mouse down event.
        If _lastLeftMouseDownArgs IsNot Nothing AndAlso
            ((e.Button And MouseButtons.Left) = MouseButtons.Left) AndAlso
            _dragBoxFromMouseDown <> Rectangle.Empty AndAlso Not _dragBoxFromMouseDown.Contains(e.X, e.Y) Then
            'replace the original selected row
            Dim firstObject As DataGridViewRow = Me.Rows(Me._rowIndexFromMouseDown)
            ' The pressed row is selected before the drag; with multi-row drag the first entry of
            ' SelectedRows is dragged instead of it.
            firstObject.Selected = True
            If Me.AllowMultiRowDrag = True Then
                Me.DoDragDrop(Me.SelectedRows(0), DragDropEffects.Move)
            Else
                Me.DoDragDrop(firstObject, DragDropEffects.Move)
            End If
        End If
        MyBase.OnMouseMove(e)
    End Sub
End Class
End Namespace
