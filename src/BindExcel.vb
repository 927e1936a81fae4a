'レジスト関数
Imports System.Runtime.InteropServices

''' <summary>
''' Wraps late-bound Excel automation: every call goes through reflection InvokeMember on plain
''' Object references, so no Excel interop assembly is referenced at compile time and member names
''' are only checked when Excel runs them.
''' </summary>
Public Class BindExcel
#Region " Microsoft Excel Object Model Sample "

     Public Sub Sample()
        Try
            Dim excel As Object
            ' If Excel is not registered, GetTypeFromProgID returns Nothing and CreateInstance
            ' throws, which lands in the Catch below.
            Dim classType As Type = Type.GetTypeFromProgID("Excel.Application")

            excel = Activator.CreateInstance(classType)
            Dim workbooks As Object = excel.GetType.InvokeMember( _
                "Workbooks", Reflection.BindingFlags.GetProperty, _
                Nothing, excel, Nothing)

            Dim book As Object = workbooks.GetType.InvokeMember("Add", _
                Reflection.BindingFlags.InvokeMethod, Nothing, workbooks, Nothing)

            Dim sheets As Object = book.GetType.InvokeMember( _
                "Worksheets", Reflection.BindingFlags.GetProperty, _
                Nothing, book, Nothing)
            ' Excel collections are 1-based, so index 1 is the first worksheet of the new book.
            Dim sheet1 As Object = sheets.GetType.InvokeMember("Item", _
                Reflection.BindingFlags.GetProperty, Nothing, sheets, New Object() {1})

            Dim a1 As Object = sheet1.GetType.InvokeMember("Range", _
                Reflection.BindingFlags.GetProperty, Nothing, sheet1, New Object() {"A1", Reflection.Missing.Value})

            a1.GetType.InvokeMember("Value", Reflection.BindingFlags.SetProperty, _
                Nothing, a1, New Object() {"Hello, World!"})

            excel.GetType.InvokeMember("Visible", Reflection.BindingFlags.SetProperty, _
                Nothing, excel, New Object() {True})
            ' Visible shows the window and UserControl hands Excel to the user, so it stays open
            ' after this method's references go away.
            excel.GetType.InvokeMember("UserControl", Reflection.BindingFlags.SetProperty, _
                Nothing, excel, New Object() {True})

        Catch ex As System.Exception
            Dim msg As String = "Error: "
            msg += ex.Message
            msg += " Line: "
            ' Appends the exception's Source, the name of the application or object that raised
            ' it.
            msg += ex.Source
            MessageBox.Show(msg, "Error")
        End Try
    End Sub


    ' エクセル起動
    Public Function GetExcelApp() As Object
        'オブジェクトの取得
        Dim objApp As Object = CreateObject("Excel.Application")
        ' CreateObject starts a new Excel instance on each call; QuitApp ends it.
        Return objApp
    End Function
    'エクセル終了
    Public Function QuitApp(ByVal objApp As Object)
        ' Quit has no return value, so the result handed back is Nothing.
        Return objApp.GetType.InvokeMember("Quit", Reflection.BindingFlags.InvokeMethod, Nothing, objApp, Nothing)
    End Function
    'エクセルブックコレクション取得
    Public Function GetWorkbooks(ByVal objApp As Object) As Object
        Return objApp.GetType.InvokeMember( _
            "Workbooks", Reflection.BindingFlags.GetProperty, _
            Nothing, objApp, Nothing)
    End Function
    'エクセルファイルオープン
    Public Function OpenExcelFile(ByVal objBooks As Object, ByVal filePath As String) As Object
        ' Only the path is passed; Open's remaining optional parameters keep Excel's defaults, and
        ' the opened workbook is returned.
        Return objBooks.GetType.InvokeMember("Open", Reflection.BindingFlags.InvokeMethod, Nothing, objBooks, New Object() {filePath})
    End Function
    '新規ブック
    Public Function NewExcelFile(ByVal objBooks As Object) As Object
        Return objBooks.GetType.InvokeMember("Add", Reflection.BindingFlags.InvokeMethod, Nothing, objBooks, Nothing)
    End Function

    Public Function ShowExcelFile(ByVal objApp As Object)
        'オブジェクトを見せる
        Dim oneValue(0) As Object
        oneValue(0) = True
        ' The same one-element array supplies True to both property sets.
        objApp.GetType.InvokeMember("Visible", Reflection.BindingFlags.SetProperty, Nothing, objApp, oneValue)
        objApp.GetType.InvokeMember("UserControl", Reflection.BindingFlags.SetProperty, Nothing, objApp, oneValue)
    End Function

    'エクセルシートコレクション取得
    Public Function GetWorkSheets(ByVal objBook As Object) As Object
        Return objBook.GetType.InvokeMember( _
          "Worksheets", Reflection.BindingFlags.GetProperty, _
          Nothing, objBook, Nothing)
    End Function
    'エクセルシートコレクションカウント取得
    Public Function GetWorkSheetsCount(ByVal objSheets As Object)
        Return objSheets.GetType.InvokeMember("Count", Reflection.BindingFlags.GetProperty, Nothing, objSheets, Nothing)
    End Function
    'エクセルシート取得
    Public Function GetSheet(ByVal objSheets As Object, ByVal sheetNumber As Integer)
        Dim oneValue(0)
        oneValue(0) = sheetNumber
        ' sheetNumber is a 1-based index into the Worksheets collection, e.g. 1 for the first
        ' sheet.
        Return objSheets.GetType.InvokeMember("Item", Reflection.BindingFlags.GetProperty, Nothing, objSheets, oneValue)
    End Function
    'エクセルシート名取得
    Public Function GetSheetName(ByVal workSheet As Object) As String
        Return workSheet.GetType.InvokeMember("Name", Reflection.BindingFlags.GetProperty, Nothing, workSheet, Nothing)
    End Function
    'メソッドリスト
    Public Shared Function GetMethodList(ByVal obj As Object) As String
        ' For a late-bound COM object GetType gives the generic runtime wrapper type, so the list
        ' shows the wrapper's .NET methods, not Excel's members.
        Dim mis As Reflection.MethodInfo() = obj.GetType().GetMethods()

        Dim sRet As String = ""
        Dim mi As Reflection.MethodInfo
        For Each mi In mis
            ' Each line reads "name - return type"; the string is rebuilt on every pass.
            sRet += mi.Name + " - " + mi.ReturnType.ToString() + System.Environment.NewLine
        Next
        Return sRet
    End Function
    '★セル取得処理
    Public Function GetCell(ByVal workSheet As Object, ByVal columnNumber As Integer, ByVal rowNumber As Integer)
        Dim oRet As Object = Nothing

        If workSheet IsNot Nothing Then
            ' Cells expects row then column, so the arguments are swapped from this method's
            ' column-first order: GetCell(ws, 3, 2) yields Cells(2, 3), cell C2; when workSheet is
            ' Nothing the result is Nothing.
            Dim oneValue(1)
            oneValue(0) = rowNumber
            oneValue(1) = columnNumber
            oRet = workSheet.GetType.InvokeMember("Cells", Reflection.BindingFlags.GetProperty, Nothing, workSheet, oneValue)
        End If
        Return oRet
    End Function
    '★セルの値取得
    Public Function GetCellValue(ByVal workSheet As Object, ByVal columnNumber As Integer, ByVal rowNumber As Integer) As String
        '　セル取得
        Dim cell As Object = GetCell(workSheet, columnNumber, rowNumber)
        '値取得
        Dim oRet As String = GetCellValue(cell)
        'Object解放
        ReleaseObject(cell)

        ' The cell Range is released before returning, so each read leaves no COM reference
        ' behind; a missing worksheet gives "" through the single-argument overload.
        Return oRet
    End Function
    '★セルの値書込
    Public Function WriteCellValue(ByVal workSheet As Object, ByVal columnNumber As Integer, ByVal rowNumber As Integer, ByVal value As String) As Boolean
        Dim cell As Object
        Dim args(0)
        ' The result is always True; failures surface only as exceptions from the InvokeMember
        ' call.
        Dim ret As Boolean = True

        'セル取得
        cell = GetCell(workSheet, columnNumber, rowNumber)


        args(0) = value
        cell.GetType.InvokeMember("Value", Reflection.BindingFlags.SetProperty, Nothing, cell, args)
        'Object解放
        ReleaseObject(cell)

        Return ret
    End Function
    '★セルの値取得
    Public Function GetCellValue(ByVal objCell As Object) As String
        ' Passing Nothing as the argument array reads Value with no arguments.
        Dim objValue() As Object = Nothing
        Dim objRet As Object

        Try
            If Not (objCell Is Nothing) Then
                objRet = objCell.GetType.InvokeMember("Value", Reflection.BindingFlags.GetProperty, Nothing, objCell, objValue)
                ' An empty cell's Value is Nothing, so ToString throws and the Catch turns it into
                ' ""; a number such as 3.5 comes back as its ToString text in the current
                ' culture's format.
                Return objRet.ToString
            End If
        Catch ex As Exception
            Return ""
        End Try
        ' A Nothing cell skips the read and also yields "".
        Return ""
    End Function
    '★Object解放処理
    Public Sub ReleaseObject(ByVal obj As Object)
        ' Nothing is ignored too, so results of GetCell can be passed straight in.
        If obj IsNot Nothing AndAlso Marshal.IsComObject(obj) Then
            ' Drops the runtime wrapper's reference; the caller must not use obj afterwards.
            ' Only COM objects have one.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
        End If
    End Sub
#End Region
End Class
