Imports System.Reflection
Imports GrapeCity.Win.MultiRow
Imports Xunit

''' <summary>
''' Starts the sales-slip screen on the test database the way the program does (Load and Shown),
''' and drives it as a user would: header fields, Enter at the slip number, typing in the grid's
''' cells, the function keys.
''' </summary>
Friend Module TestForm

    Private mstrIni As String

    Private ReadOnly Property IniFile As String
        Get
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "INI", "初期設定.xml")
        End Get
    End Property

    Friend Function Open() As frmH0501MT
        TestDb.Open()
        mstrIni = IO.File.ReadAllText(IniFile)
        Dim frm As New frmH0501MT(gobjCommDB)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Closes the screen (which writes the start-up settings back) and restores the settings file.</summary>
    Friend Sub Close(frm As frmH0501MT)
        frm.Close()
        frm.Dispose()
        IO.File.WriteAllText(IniFile, mstrIni)
    End Sub

    ''' <summary>Calls a private member of the form.</summary>
    Friend Function Run(frm As Form, strName As String, ParamArray args() As Object) As Object
        Dim mi = frm.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
            First(Function(m) m.Name = strName AndAlso m.GetParameters().Length = args.Length)
        Return mi.Invoke(frm, args)
    End Function

    ''' <summary>Fills the header and presses Enter at the slip number.</summary>
    Friend Sub Header(frm As frmH0501MT, intKubn As Integer, intTenpo As Integer, lngCCD As Long, intDDate As Integer, intDenp As Integer)
        frm.cboKUBUN.SelectedIndex = intKubn - 1
        frm.txtTenpo.Text = intTenpo.ToString()
        frm.txt顧客.Text = lngCCD.ToString()
        frm.txtDDate.Text = Format(intDDate, "0000/00/00")
        frm.txtDenp.Text = intDenp.ToString()
        Run(frm, "txtDenp_KeyDown", frm.txtDenp, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Types the text in the cell and presses Enter.</summary>
    Friend Sub Cell(frm As frmH0501MT, intRow As Integer, strCell As String, strText As String)
        frm.mrsMeisai.CurrentCellPosition = New CellPosition(intRow, strCell)
        Assert.NotNull(frm.mrsMeisai.EditingControl)
        frm.mrsMeisai.EditingControl.Text = strText
        SelectionActions.MoveToNextCell.Execute(frm.mrsMeisai)
    End Sub

    ''' <summary>Presses the function key (13-24: with Shift).</summary>
    Friend Sub Key(frm As frmH0501MT, intKey As Integer)
        frm.CntFP.cntFkey_Down_Chk(intKey)
        Application.DoEvents()
    End Sub

    ''' <summary>Runs the action, answering each message box it shows with the result; returns
    ''' their texts.</summary>
    Friend Function Messages(act As Action, Optional result As DialogResult = DialogResult.OK) As List(Of String)
        Dim lst As New List(Of String)
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                         If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                             lst.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                                             f.DialogResult = result
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            act()
        End Using
        Return lst
    End Function

    ''' <summary>Runs the action; when a dialog of the type opens, answers it (once each opening).</summary>
    Friend Sub Dialog(Of T As Form)(act As Action, answer As Action(Of T))
        Dim lstDone As New List(Of Form)
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     lstDone.RemoveAll(Function(f) Not f.Visible)
                                     For Each f In Application.OpenForms.OfType(Of T)().ToList()
                                         If f.Visible AndAlso Not lstDone.Contains(f) Then
                                             lstDone.Add(f)
                                             answer(f)
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            act()
        End Using
    End Sub

    Friend Function Query(strSQL As String) As DataTable
        Dim dtb As New DataTable
        Using cmd = gobjCommDB.mcnnMate.CreateCommand()
            cmd.CommandText = strSQL
            cmd.Fill(dtb)
        End Using
        Return dtb
    End Function

End Module
