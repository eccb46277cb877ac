Imports System.IO

''' <summary>
''' The sample save (stubs/sample) read by the example's loader, and UnitProperties hosted on it as
''' the example hosts it.
''' </summary>
Public Module SampleUnits

    Public Const Player As String = "a00001", Talent As String = "b00002", Plain As String = "c00003"

    Public Function SampleInfo() As SysInfo
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Return EnumaElishExample.SampleSave.Load(Path.Combine(dir, "sample"), Path.Combine(dir, "tables.json"))
    End Function

    ''' <summary>
    ''' A shown form holding the unit's editor, loaded from info's save objects.
    ''' </summary>
    Public Function Open(info As SysInfo, uuid As String, ByRef up As UnitProperties) As Form
        up = New UnitProperties(uuid, info.GlobalUnitList(uuid), info, uuid = info._Player_Identity)
        Dim f As Form = Host(up)
        up.InitUnitData(info.JObjects)
        Return f
    End Function

    ''' <summary>
    ''' Presses 应用所有修改 and answers Yes, then OK to the success message; returns what the
    ''' windows said.
    ''' </summary>
    Public Function Apply(up As UnitProperties) As List(Of String)
        Return Answering(Sub() up.btnApplyAllModify.PerformClick(), Press("Yes"), Press("OK"))
    End Function

    Public Function Unit(info As SysInfo, uuid As String) As JObject
        Return info.JObjects(GetDataOrgFilenameIndex("DataUnit"))("allUnit")(uuid)
    End Function

    ''' <summary>
    ''' Double-clicks a cell of a list view as a user does: scrolled into view, then at the cell.
    ''' </summary>
    Public Sub DoubleClickCell(lv As ListView, row As Integer, col As Integer)
        lv.TopItem = lv.Items(0)
        lv.EnsureVisible(row)
        Dim cell As Rectangle = lv.Items(row).SubItems(col).Bounds
        DoubleClick(lv, cell.X + 3, cell.Y + 3)
    End Sub

    Public Function ItemTexts(lv As ListView) As String()
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(",", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
    End Function

End Module
