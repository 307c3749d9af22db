''' <summary>
''' Checks the bytes that Excel writes. Written opens a fresh temporary file, runs one write, closes
''' the file, asserts the fixed 8-byte start and 4-byte end, and returns only what lies between.
''' Each expected array therefore covers exactly the records that one write produced. Other tests
''' cover replacing an existing file and row numbers above the Int16 range.
''' </summary>
Public Class ExcelTests

    ''' <summary>
    ''' Every file these tests write starts with bof and ends with eof. A file with no writes is
    ''' exactly these 12 bytes, as OpenSpreadsheetReplacesAnExistingFile checks.
    ''' </summary>
    Private Shared ReadOnly bof() As Byte = {&H9, 0, &H4, 0, &H2, 0, &H10, 0}
    Private Shared ReadOnly eof() As Byte = {&HA, 0, 0, 0}

    ''' <summary>
    ''' The records that write puts between the BOF and EOF records of a new file.
    ''' </summary>
    Private Shared Function Written(ByVal write As Action(Of Excel)) As Byte()
        ' GetTempFileName creates an empty file, so OpenSpreadsheet is always given a path that
        ' already exists here.
        Dim file As String = IO.Path.GetTempFileName()
        Dim xls As New Excel
        Assert.True(xls.OpenSpreadsheet(file))
        write(xls)
        xls.CloseSpreadsheet()
        Dim bytes() As Byte = IO.File.ReadAllBytes(file)
        IO.File.Delete(file)
        Assert.Equal(bof, bytes.Take(8))
        Assert.Equal(eof, bytes.Skip(bytes.Length - 4))
        ' Skipping 8 bytes and taking Length - 12 leaves the records between bof and eof. For a
        ' 25-byte file holding one 13-byte integer record, that is bytes 8 to 20.
        Return bytes.Skip(8).Take(bytes.Length - 12).ToArray()
    End Function

    Private Shared Function Bytes(ByVal ParamArray parts() As Object) As Byte()
        Dim all As New List(Of Byte)
        For Each part As Object In parts
            ' Strings become their ASCII bytes. Any other part must already be a Byte array, or
            ' CType throws.
            If TypeOf part Is String Then all.AddRange(Text.Encoding.ASCII.GetBytes(CStr(part))) Else all.AddRange(CType(part, Byte()))
        Next
        Return all.ToArray()
    End Function

    <Fact>
    Public Sub CellRecordsHaveExactBytes()
        Assert.Equal(Bytes(New Byte() {2, 0, 9, 0, 0, 0, 0, 0, 0, 0, 0, 7, 0}),
                     Written(Sub(x) x.WriteValue(Excel.ValueTypes.xlsInteger, Excel.CellFont.xlsFont0, Excel.CellAlignment.xlsGeneralAlign, Excel.CellHiddenLocked.xlsNormal, 1, 1, 7)))
        Assert.Equal(Bytes(New Byte() {3, 0, 15, 0, 1, 0, 2, 0, &H40, &H80, &H43}, BitConverter.GetBytes(1.5)),
                     Written(Sub(x) x.WriteValue(Excel.ValueTypes.xlsNumber, Excel.CellFont.xlsFont2, Excel.CellAlignment.xlsRightAlign Or Excel.CellAlignment.xlsBottomBorder, Excel.CellHiddenLocked.xlsLocked, 2, 3, 1.5)))
        Assert.Equal(Bytes(New Byte() {4, 0, 13, 0, 0, 0, 0, 0, 0, 0, 1, 5}, "Hello"),
                     Written(Sub(x) x.WriteValue(Excel.ValueTypes.xlsText, Excel.CellFont.xlsFont0, Excel.CellAlignment.xlsLeftAlign, Excel.CellHiddenLocked.xlsNormal, 1, 1, "Hello")))
        ' The 300-character text is expected back as 255 characters, so longer text is cut to 255.
        Assert.Equal(Bytes(New Byte() {4, 0, 7, 1, 0, 0, 0, 0, 0, 0, 1, 255}, New String("x"c, 255)),
                     Written(Sub(x) x.WriteValue(Excel.ValueTypes.xlsText, Excel.CellFont.xlsFont0, Excel.CellAlignment.xlsLeftAlign, Excel.CellHiddenLocked.xlsNormal, 1, 1, New String("x"c, 300))))
    End Sub

    <Fact>
    Public Sub EachSetterWritesOneRecord()
        ' Written returns everything between the ends, so each assert also proves the setter wrote
        ' no other record.
        Assert.Equal(Bytes(New Byte() {&H26, 0, 8, 0}, BitConverter.GetBytes(0.75)), Written(Sub(x) x.SetMargin(Excel.MarginTypes.xlsLeftMargin, 0.75)))
        Assert.Equal(New Byte() {&H24, 0, 4, 0, 0, 2, 0, 10}, Written(Sub(x) x.SetColumnWidth(1, 3, 10)))
        Assert.Equal(Bytes(New Byte() {&H31, 0, 10, 0, 200, 0, 3, 0, 5}, "Arial"), Written(Sub(x) x.SetFont("Arial", 10, Excel.FontFormatting.xlsBold Or Excel.FontFormatting.xlsItalic)))
        Assert.Equal(Bytes(New Byte() {&H14, 0, 5, 0, 4}, "Page"), Written(Sub(x) x.SetHeader("Page")))
        Assert.Equal(Bytes(New Byte() {&H15, 0, 4, 0, 3}, "End"), Written(Sub(x) x.SetFooter("End")))
        Assert.Equal(Bytes(New Byte() {&H2F, 0, 2, 0}, "pw"), Written(Sub(x) x.SetFilePassword("pw")))
        Assert.Equal(New Byte() {&H2B, 0, 2, 0, 1, 0}, Written(Sub(x) x.PrintGridLines(True)))
        Assert.Equal(New Byte() {&H12, 0, 2, 0, 0, 0}, Written(Sub(x) x.ProtectSpreadsheet(False)))
    End Sub

    <Fact>
    Public Sub OpenSpreadsheetReplacesAnExistingFile()
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, New String("z"c, 100))
        Dim xls As New Excel
        Assert.True(xls.OpenSpreadsheet(file))
        xls.CloseSpreadsheet()
        ' Only bof and eof remain, so none of the 100 old bytes survive past the shorter new
        ' content.
        Assert.Equal(Bytes(bof, eof), IO.File.ReadAllBytes(file))
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub RowsPast32767LandOnTheirOwnNumber()
        Dim records() As Byte = Written(Sub(x)
                                            x.WriteValue(Excel.ValueTypes.xlsInteger, Excel.CellFont.xlsFont0, Excel.CellAlignment.xlsGeneralAlign, Excel.CellHiddenLocked.xlsNormal, 32768, 1, 1)
                                            x.WriteValue(Excel.ValueTypes.xlsInteger, Excel.CellFont.xlsFont0, Excel.CellAlignment.xlsGeneralAlign, Excel.CellHiddenLocked.xlsNormal, 40000, 1, 1)
                                        End Sub)
        ' Offset 4 is the first record's row, after its 2-byte opcode and 2-byte length. Integer
        ' records are 13 bytes long (see CellRecordsHaveExactBytes), so the second row is at 13 +
        ' 4 = 17. UInt16 is read because 39999 does not fit an Int16. Each row is stored one less,
        ' 32768 as 32767 and 40000 as 39999.
        Assert.Equal(32767, BitConverter.ToUInt16(records, 4))
        Assert.Equal(39999, BitConverter.ToUInt16(records, 17))
    End Sub

End Class
