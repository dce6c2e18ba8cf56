Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Windows.Forms

''' <summary>
''' The data viewer and editor (frmInfo) opened as the program opens it (frmMain.EditVOBJ with the
''' file in In1): grids filled from the file, cells edited through the grid's editor, rows added and
''' deleted from the grid's right-click menu, saved and read back. Message boxes the form shows are
''' answered by a timer that clicks their buttons and keeps their title and text.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Fixtures are read from three folders above the test binary's folder. CopyOf copies them from
    ''' here, so each test edits a throwaway copy and the fixture itself is never written.
    ''' </summary>
    Private Shared ReadOnly DataDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../data/editor")

    Private Shared Function DefaultForm(ByVal sName As String) As Object
        ' Reads the non-public static Forms property of My.MyProject by reflection, then the
        ' property named sName on it. The result is the form instance the program's own code uses,
        ' so In1 set here is the In1 that EditVOBJ reads.
        Dim oForms As Object = GetType(frmMain).Assembly.GetType("My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return oForms.GetType().GetProperty(sName).GetValue(oForms)
    End Function

    ''' <summary>Answers each message box with the next answer ("Yes", "No", "OK") and records "title: text".</summary>
    Private Class MessageBoxes
        ''' <summary>
        ''' Entries are "title: text" in the order the boxes appeared, and tests check them by
        ''' index.
        ''' </summary>
        Public ReadOnly Shown As New List(Of String)
        ''' <summary>
        ''' Answers are used first in, first out. Once the queue is empty every further box gets
        ''' "OK".
        ''' </summary>
        Private ReadOnly m_Answers As New Queue(Of String)
        ''' <summary>
        ''' A Windows Forms timer ticks through the UI thread's message loop. It therefore still
        ''' fires while a modal box runs its own loop and the test code is blocked inside the call
        ''' that showed it.
        ''' </summary>
        Private ReadOnly m_Timer As New Timer With {.Interval = 50}

        Public Sub New(ByVal ParamArray answers() As String)
            For Each a As String In answers
                m_Answers.Enqueue(a)
            Next
            AddHandler m_Timer.Tick, AddressOf Answer
            ' The timer starts at construction, so any box shown before Stop is answered,
            ' including ones shown during RunEditor.
            m_Timer.Start()
        End Sub

        Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
            For Each f As Form In Application.OpenForms
                ' A message box is recognised only by the class name MessageBoxForm; every other
                ' open form is skipped.
                If f.GetType().Name <> "MessageBoxForm" Then Continue For
                ' The text comes from the non-public field msgbox_text. When the field is absent
                ' the entry keeps only the title and an empty text, but the box is still answered.
                Dim fText As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Shown.Add(f.Text & ": " & If(fText Is Nothing, "", CStr(fText.GetValue(f))))
                Dim sAnswer As String = If(m_Answers.Count > 0, m_Answers.Dequeue(), "OK")
                ' Ampersands are dropped because they mark access keys in button captions. First
                ' throws when no button carries the answer, for example "Yes" given to a box that
                ' only has OK.
                f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = sAnswer).PerformClick()
                ' One box is handled per tick; a second box waiting behind it is answered on the
                ' next tick, 50 ms later.
                Exit For
            Next
        End Sub

        Public Sub [Stop]()
            ' Called from each test's Finally, so a failing test does not leave a timer clicking
            ' boxes raised by later tests.
            m_Timer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Opens sFile in the editor through frmMain.EditVOBJ and runs the script once the grids are
    ''' built; the editor is closed afterwards and a failure in the script is thrown here.
    ''' </summary>
    Private Shared Sub RunEditor(ByVal sFile As String, ByVal script As Action(Of frmInfo))
        ' no rounding, as the main window's start leaves it when no precision is saved
        ProgSettings.iprecision = -1
        ' Uses the default instance, so the file name below reaches EditVOBJ.
        Dim fm As frmMain = DefaultForm("frmMain")
        fm.In1.Text = sFile
        Dim err As ExceptionDispatchInfo = Nothing
        Dim iTicks As Integer = 0
        ' Polls every 100 ms. EditVOBJ is expected to keep the editor open until it is closed, so
        ' the script runs from this tick inside that call.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               iTicks += 1
                               Dim fi As frmInfo = Application.OpenForms.OfType(Of frmInfo)().FirstOrDefault()
                               ' The tick waits until a frmInfo is open, not Building, and has
                               ' btnData enabled, meaning its grids are filled. After 300 ticks,
                               ' about 30 s, the script is tried anyway, and Assert.NotNull
                               ' reports an editor that never appeared.
                               If iTicks < 300 AndAlso (fi Is Nothing OrElse fi.Building OrElse Not fi.btnData.Enabled) Then Return
                               ' Stopped before the script runs, so later ticks cannot start it a
                               ' second time while it is still working.
                               t.Stop()
                               Try
                                   Assert.NotNull(fi)
                                   script(fi)
                               Catch ex As Exception
                                   ' An exception here is raised inside the editor's message loop,
                                   ' not in the test. It is captured with its stack and rethrown
                                   ' once EditVOBJ has returned.
                                   err = ExceptionDispatchInfo.Capture(ex)
                               End Try
                               ' Closing the editor is what lets EditVOBJ return. It happens even
                               ' after a failure, so the test does not hang.
                               If fi IsNot Nothing Then fi.Close()
                           End Sub
        t.Start()
        fm.EditVOBJ()
        t.Dispose()
        ' The shared default main window is hidden again for the next test.
        fm.Hide()
        If err IsNot Nothing Then err.Throw()
    End Sub

    Private Shared Sub Key(ByVal c As Control, ByVal k As Keys)
        ' Calls the protected OnKeyDown directly, so the control's key handling runs without focus
        ' or real keyboard input. On the grid F2 opens the cell editor; in the editor box Enter
        ' commits and Escape cancels.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {New KeyEventArgs(k)})
    End Sub

    ''' <summary>Focuses the cell, opens its editor with F2, types the text and presses Enter; returns the editor box.</summary>
    Private Shared Function TypeInto(ByVal g As SourceGrid2.Grid, ByVal row As Integer, ByVal col As Integer, ByVal sText As String) As Control
        g(row, col).Focus()
        Key(g, Keys.F2)
        ' The cell editor is the first visible TextBox or ComboBox among the grid's child
        ' controls. First throws if F2 opened none.
        Dim box As Control = g.Controls.Cast(Of Control)().First(Function(c) c.Visible AndAlso (TypeOf c Is TextBox OrElse TypeOf c Is ComboBox))
        box.Text = sText
        ' If the grid refuses the value, the box stays visible after Enter, which
        ' ValuesOutsideTheModelsAreRefused tests.
        Key(box, Keys.Enter)
        Return box
    End Function

    Private Shared Sub Menu(ByVal g As SourceGrid2.Grid, ByVal sText As String)
        ' Matches the menu text exactly. Delete items act on the focused cell, so callers focus a
        ' row first.
        g.ContextMenuStrip.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = sText).PerformClick()
    End Sub

    Private Shared Function FormButton(ByVal fi As frmInfo, ByVal sName As String) As Button
        ' Searches nested containers too. A name that is not found fails at (0) with an index
        ' error.
        Return CType(fi.Controls.Find(sName, True)(0), Button)
    End Function

    Private Shared Function Lines(ByVal sFile As String) As String
        ' Blank lines are dropped and the rest are joined with "|", so a whole saved file is
        ' compared as one string regardless of line endings.
        Return String.Join("|", File.ReadAllLines(sFile).Where(Function(s) s.Trim() <> ""))
    End Function

    Private Shared Function CopyOf(ByVal sName As String) As String
        ' The name is unique per call and keeps the fixture's extension, so the copy is of the
        ' same kind (.vobj or .obj) as the original.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "editortest_" & Guid.NewGuid().ToString("N") & Path.GetExtension(sName))
        File.Copy(Path.Combine(DataDir, sName), sFile)
        Return sFile
    End Function

    <Fact>
    Public Sub VectorObjectEditedAndSaved()
        Dim sFile As String = CopyOf("box.vobj")
        ' Two boxes are expected: Yes confirms the colour deletion and OK closes the save notice.
        Dim mb As New MessageBoxes("Yes", "OK")
        Try
            RunEditor(sFile, Sub(fi)
                                 Assert.Equal("Box", fi.objName.Text)
                                 Assert.Equal(6, fi.GridData.RowsCount)
                                 ' Row 0 is the header, so row 5 is the fifth point and columns 2
                                 ' to 4 hold x, y and z: the saved "Data 0,0,2.5" puts 2.5 in
                                 ' column 4.
                                 Assert.Equal(2.5, fi.GridData(5, 4).Value)
                                 ' The usage columns count references to a point: point 4 appears
                                 ' twice in "Poly 0,1,4,4,…" and once in the AnimX line, giving 2
                                 ' and 1.
                                 Assert.Equal(2, fi.GridData(5, fi.iPolyU).Value)
                                 Assert.Equal(1, fi.GridData(5, fi.iAnimXU).Value)
                                 ' Polygon corners start at column 2, so column 5 of the second
                                 ' polygon is its fourth corner, 4.
                                 Assert.Equal(4, fi.GridPoly(2, 5).Value)

                                 ' the Colors grid refreshes from the object
                                 fi.btnColors.PerformClick()
                                 FormButton(fi, "btnRefresh").PerformClick()
                                 Assert.True(fi.GridColor.Visible)
                                 ' Header plus two colours.
                                 Assert.Equal(3, fi.GridColor.RowsCount)

                                 fi.btnData.PerformClick()
                                 Dim btnSave As Button = FormButton(fi, "btnSave")
                                 Assert.False(btnSave.Enabled)
                                 ' Row 1, column 2 is x of the first point; the saved file shows
                                 ' it as "Data 7.5,-1,0".
                                 TypeInto(fi.GridData, 1, 2, "7.5")
                                 Assert.Equal(7.5, fi.GridData(1, 2).Value)
                                 ' Save stays disabled until a cell has changed.
                                 Assert.True(btnSave.Enabled)

                                 fi.btnColors.PerformClick()
                                 Menu(fi.GridColor, "Add New Color")
                                 TypeInto(fi.GridColor, 3, 3, "128")
                                 fi.GridColor(2, 2).Focus()
                                 ' Adding made four rows; deleting the second row goes through the
                                 ' Yes confirmation and leaves three. The added colour is saved as
                                 ' "Color 3,255,128,255", with 128 from column 3.
                                 Menu(fi.GridColor, "Delete Selected Color")
                                 Assert.Equal(3, fi.GridColor.RowsCount)
                                 fi.btnPoly.PerformClick()
                                 Menu(fi.GridPoly, "Add New Polygon")
                                 ' The new polygon is saved as the third Poly line, with the same
                                 ' values as the first.
                                 Assert.Equal(4, fi.GridPoly.RowsCount)

                                 btnSave.PerformClick()
                                 Assert.False(btnSave.Enabled)
                             End Sub)
            Assert.Equal(2, mb.Shown.Count)
            Assert.StartsWith("Delete Color Definitions: ", mb.Shown(0))
            Assert.Contains("Object Saved as " & sFile, mb.Shown(1))
            ' The header counts follow the edits: Colors=2, Points=5, Surfaces=3.
            Assert.Equal("FX=Vector|Name=Box|Colors=2|Points=5|Surfaces=3|Color 1,255,0,0|Color 3,255,128,255|" &
                         "Data 7.5,-1,0|Data 1,-1,0|Data 1,1,0|Data -1,1,0|Data 0,0,2.5|" &
                         "Poly 0,1,2,3,1,255,10|Poly 0,1,4,4,1,200,5|Poly 0,1,2,3,1,255,10|AnimX 4,1.5,2,0,1", Lines(sFile))
        Finally
            mb.Stop()
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub BallObjectEditedAndSaved()
        Dim sFile As String = CopyOf("balls.obj")
        ' In order: Yes to the AnimY deletion, OK to the added-anim notice, Yes to the ball
        ' deletion, OK to the save notice.
        Dim mb As New MessageBoxes("Yes", "OK", "Yes", "OK")
        Try
            RunEditor(sFile, Sub(fi)
                                 Assert.False(fi.btnColors.Visible)
                                 ' Ball objects have no colours grid and their data grid has 11
                                 ' columns.
                                 Assert.Equal(11, fi.GridData.ColumnsCount)
                                 Assert.Equal(4, fi.GridData.RowsCount)
                                 ' Columns 2 to 7 hold a ball's six values. Column 5 of the second
                                 ' ball is the 2 in "Data 2,0,0,2,16,255".
                                 Assert.Equal(2, fi.GridData(2, 5).Value)
                                 Assert.Equal(1, fi.GridData(2, fi.iAnimYU).Value)

                                 TypeInto(fi.GridData, 1, 6, "100")
                                 ' These give the first ball "Data 0,0,0,6,100,128": column 6 is
                                 ' 100 and column 5 is 6.
                                 TypeInto(fi.GridData, 1, 5, "6")

                                 ' an anim row deleted, then one added through the input panel
                                 fi.btnAnimY.PerformClick()
                                 fi.GridAnimY(1, 1).Focus()
                                 Menu(fi.GridAnimY, "Delete Selected AnimY")
                                 ' Deleting the second ball's only AnimY row drops its usage count
                                 ' from 1 to 0.
                                 Assert.Equal(0, fi.GridData(2, fi.iAnimYU).Value)
                                 Menu(fi.GridAnimY, "Add New AnimY")
                                 Assert.True(fi.inpAddAnim.Visible)
                                 ' a range with an interval of 0 is refused and the panel stays open
                                 fi.inAnimFrom.Text = "1" : fi.inAnimTo.Text = "1" : fi.inAnimInterval.Text = "0"
                                 fi.btnAAdd.PerformClick()
                                 Assert.True(fi.inpAddAnim.Visible)
                                 ' Only the header row remains, so nothing was added.
                                 Assert.Equal(1, fi.GridAnimY.RowsCount)
                                 fi.inAnimTo.Text = ""
                                 fi.inAnimFrom.Text = "0"
                                 ' With From 0 and To empty, one row is added for point 0. It is
                                 ' saved as the line starting "AnimY 0,".
                                 fi.btnAAdd.PerformClick()
                                 Assert.Equal(2, fi.GridAnimY.RowsCount)
                                 Assert.Equal(1, fi.GridData(1, fi.iAnimYU).Value)

                                 fi.btnData.PerformClick()
                                 Menu(fi.GridData, "Add New 3DBall")
                                 fi.GridData(3, 2).Focus()
                                 Menu(fi.GridData, "Delete Selected 3DBalls")
                                 ' One ball was added and one deleted, so the grid is back to a
                                 ' header plus three balls, and Points=3 is saved.
                                 Assert.Equal(4, fi.GridData.RowsCount)

                                 FormButton(fi, "btnSave").PerformClick()
                             End Sub)
            Assert.Equal(4, mb.Shown.Count)
            Assert.StartsWith("Anim Point Definitions Added: 1 AnimY", mb.Shown(1))
            Assert.Equal("FX=3DBall|Name=Balls|Points=3|Data 0,0,0,6,100,128|Data 2,0,0,2,16,255|Data 0,0,0,0,32,128|AnimY 0,100,3,0,0", Lines(sFile))
        Finally
            mb.Stop()
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub ColourOrPointInUseIsNotDeleted()
        Dim sFile As String = CopyOf("box.vobj")
        ' Only OK answers: each box here is a refusal, not a confirmation.
        Dim mb As New MessageBoxes("OK", "OK")
        Try
            RunEditor(sFile, Sub(fi)
                                 fi.btnColors.PerformClick()
                                 fi.GridColor(1, 2).Focus()
                                 Menu(fi.GridColor, "Delete Selected Color")
                                 ' The colour in row 1 is used by a polygon, so no row is removed.
                                 Assert.Equal(3, fi.GridColor.RowsCount)
                                 fi.btnData.PerformClick()
                                 fi.GridData(5, 2).Focus()
                                 Menu(fi.GridData, "Delete Selected Point")
                                 ' Point row 5 is used by two polygon corners and an AnimX line,
                                 ' so it stays, and Save stays disabled because nothing changed.
                                 Assert.Equal(6, fi.GridData.RowsCount)
                                 Assert.False(FormButton(fi, "btnSave").Enabled)
                             End Sub)
            Assert.Equal(New String() {
                "Cannot Delete Colors: All of the Selected Colors are in use by one or more Polygons and cannot be deleted at this point.",
                "Cannot Delete Data Points: All of the Selected Data Points are in use by one or more Polygons or Animation Definitions and cannot be deleted at this point."},
                mb.Shown.ToArray())
        Finally
            mb.Stop()
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub ValuesOutsideTheModelsAreRefused()
        Dim sFile As String = CopyOf("box.vobj")
        Try
            ' No MessageBoxes is set up here, so these checks assume no box appears.
            RunEditor(sFile, Sub(fi)
                                 ' a colour component above 255, a corner that is no point, a coordinate that is no number
                                 For Each c As Tuple(Of Button, SourceGrid2.Grid, String) In {
                                         Tuple.Create(fi.btnColors, fi.GridColor, "300"), Tuple.Create(fi.btnPoly, fi.GridPoly, "5"), Tuple.Create(fi.btnData, fi.GridData, "abc")}
                                     c.Item1.PerformClick()
                                     ' The box has points 0 to 4, so corner index 5 matches no
                                     ' point.
                                     Dim old As Object = c.Item2(1, 2).Value
                                     Dim box As Control = TypeInto(c.Item2, 1, 2, c.Item3)
                                     ' A refused value keeps the editor open after Enter.
                                     Assert.True(box.Visible)
                                     Key(box, Keys.Escape)
                                     Assert.False(box.Visible)
                                     ' Escape discards the typed text and the cell keeps its
                                     ' earlier value.
                                     Assert.Equal(old, c.Item2(1, 2).Value)
                                 Next
                                 Assert.False(FormButton(fi, "btnSave").Enabled)
                             End Sub)
        Finally
            File.Delete(sFile)
        End Try
    End Sub
End Class
