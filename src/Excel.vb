Option Explicit On

''' <summary>
''' Writes a spreadsheet as a stream of binary records, each an opcode and a data length followed by
''' that many data bytes. OpenSpreadsheet must succeed before any other call, each setter or
''' WriteValue appends exactly one record, and CloseSpreadsheet must come last.
''' </summary>
Public Class Excel

    '  Excel compatible binary file generator
    '  Encapsulates all codes required to generate Excel-compatible binary
    '      files

    Private FileName As String       ' name of new file
    Private FS As System.IO.FileStream ' filestream object
    Private BF As System.IO.BinaryWriter   ' binary file object

    ''' <summary>
    ''' BinaryWriter writes each Short little-endian in the order of the Write calls. The bytes on
    ''' disk follow those calls, not this structure's layout.
    ''' </summary>
    Private Structure BEG_FILE_RECORD
        ' BOF marker for all Excel files
        Dim opcode As Short  ' opcode value = 9H
        Dim length As Short  ' length value = 4H
        Dim version As Short      ' version number
        Dim ftype As Short    ' 10H for spreadsheet files
    End Structure
    Private BEG_FILE_MARKER As BEG_FILE_RECORD

    Private Structure END_FILE_RECORD
        ' EOF marker for all Excel files
        Dim opcode As Short  ' opcode value = AH
        Dim length As Short  ' length is always zero
    End Structure
    Private END_FILE_MARKER As END_FILE_RECORD

    ' Exposed values --------------------------------------------------
    Public Enum ValueTypes
        ' types of values supported
        xlsInteger = 0 ' Signed integer value
        xlsNumber = 1  ' Double-precision value
        xlsText = 2  ' String value
    End Enum

    ''' <summary>
    ''' Alignment uses the low three bits, and the border and shading flags sit above them and
    ''' combine with Or. For example, xlsRightAlign Or xlsBottomBorder = &amp;H43.
    ''' </summary>
    Public Enum CellAlignment
        ' values for use in cell attributes
        xlsGeneralAlign = 0 ' General alignment
        xlsLeftAlign = 1  ' Align to left
        xlsCentreAlign = 2
        xlsRightAlign = 3
        xlsFillCell = 4   ' Fills cell with value
        xlsLeftBorder = 8
        xlsRightBorder = &H10
        xlsTopBorder = &H20
        xlsBottomBorder = &H40
        xlsShaded = &H80
    End Enum

    ''' <summary>
    ''' The font index lives in the top two bits of its attribute byte, so font n is n * &amp;H40,
    ''' and only four fonts can be addressed.
    ''' </summary>
    Public Enum CellFont
        xlsFont0 = 0    ' Font 0 used
        xlsFont1 = &H40 ' Font 1 used
        xlsFont2 = &H80 ' Font 2 used
        xlsFont3 = &HC0 ' Font 3 used
    End Enum

    ''' <summary>
    ''' These flags combine with Or, so a hidden and locked cell is &amp;HC0.
    ''' </summary>
    Public Enum CellHiddenLocked
        xlsNormal = 0  ' Normal cell
        xlsLocked = &H40  ' Locked cell
        xlsHidden = &H80  ' Hidden cell
    End Enum
    ' End Exposed values ----------------------------------------------

    ' Internal values -------------------------------------------------
    Private Structure tInteger
        ' Integer cell format (2 bytes)
        Dim opcode As Short  ' opcode value = 2H
        Dim length As Short  ' length value = 9H
        Dim row As Short     ' row number, zero-based
        Dim col As Short     ' col number, zero based
        Dim rgbAttr1 As Byte  ' hidden/locked status
        Dim rgbAttr2 As Byte  ' cell font
        Dim rgbAttr3 As Byte  ' cell alignment
        Dim intValue As Short ' value stored in cell
    End Structure

    Private Structure tNumber
        ' Floating point cell format (8 bytes)
        Dim opcode As Short  ' opcode value = 3H
        Dim length As Short  ' length value = FH
        Dim row As Short     ' row number, zero-based
        Dim col As Short     ' col number, zero based
        Dim rgbAttr1 As Byte  ' hidden/locked status
        Dim rgbAttr2 As Byte  ' cell font
        Dim rgbAttr3 As Byte  ' cell alignment
        Dim NumberValue As Double  ' value stored in cell
    End Structure

    Private Structure tText
        ' Text cell format (variable length)
        Dim opcode As Short  ' opcode value = 4H
        Dim length As Short  ' length value (variable)
        Dim row As Short     ' row number, zero-based
        Dim col As Short     ' col number, zero based
        Dim rgbAttr1 As Byte  ' hidden/locked status
        Dim rgbAttr2 As Byte  ' cell font
        Dim rgbAttr3 As Byte  ' cell alignment
        Dim TextLength As Byte ' number of text characters
        ' followed by a variable length string, of TextLength characters
    End Structure

    Private Structure MARGIN_RECORD_LAYOUT
        ' Margin functions
        Dim opcode As Short  ' variable
        Dim length As Short  ' length is always 8bytes
        Dim MarginValue As Double  ' new margin in inches
    End Structure

    Private Structure COLWIDTH_RECORD
        ' Set column width
        Dim opcode As Short  ' opcode value = 24H
        Dim length As Short  ' length value = 4H
        Dim col1 As Byte  ' column 1, zero-based
        Dim col2 As Byte  ' column 2, zero-based
        Dim ColumnWidth As Short  ' column width units
    End Structure

    Private Structure FONT_RECORD
        ' set font
        Dim opcode As Short  ' opcode value = 31H
        Dim length As Short  ' length value = 5 + font name
        Dim FontHeight As Short ' font height in 1/20 points
        Dim FontAttributes1 As Byte
        Dim FontAttributes2 As Byte  ' reserved, always 0
        Dim FontNameLength As Byte  ' length of font name
        ' followed by a variable length font name, of FontNameLength
    End Structure

    Private Structure HEADER_FOOTER_RECORD
        ' set header/footer
        Dim opcode As Short  ' opcode value = 14H in hex and 20 in decimal
        Dim length As Short  ' length value = 1 + text length
        Dim TextLength As Byte ' text length in bytes
        ' followed by a variable length text string, of TextLength len
    End Structure

    Private Structure PRINT_GRIDLINES_RECORD
        ' set gridlines printed or not printed
        Dim opcode As Short  ' opcode value = 2BH or 43 dec
        Dim length As Short  ' length value = 2H
        Dim PrintFlag As Short  ' print flag=0 means do not print
        ' print flag <> 0 means print gridlines
    End Structure

    Private Structure PROTECT_SPREADSHEET_RECORD
        ' set write protection
        Dim opcode As Short  ' opcode value = 12H or 18 dec
        Dim length As Short  ' length = 02
        Dim Protect As Short ' write-protection flag.
        ' Protect = 0 means do not protect;
        ' protect <> 0 means write-protect
    End Structure

    Private Structure PASSWORD_RECORD
        ' set write password
        Dim opcode As Short  ' opcode value = 2FH or 47 dec
        Dim length As Short
        ' rest of record is the password, written one
        '   ASCII character per byte
    End Structure

    ' End Internal values ----------------------------------------------
    ' -------------- Exposed Functions ----------------------------------
    Public Function OpenSpreadsheet(ByVal FileName As String) As Boolean
        ' Opens the specified spreadsheet file
        '   FileName is filename to be opened
        '   BF is binary data buffer to be filled
        ' Returns TRUE if successful, otherwise FALSE
        ' Note that if file already exists, it is overwritten

        Try

            ' Any exception returns False and may leave BF unset, in which case every later write
            ' throws. Check the result before writing.
            OpenSpreadsheet = True ' set for success
            ' An existing file is replaced, not appended to.
            If My.Computer.FileSystem.FileExists(FileName) Then

                My.Computer.FileSystem.DeleteFile(FileName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

            End If
            FS = New System.IO.FileStream(FileName, IO.FileMode.Create, IO.FileAccess.Write)
            BF = New System.IO.BinaryWriter(FS)
            ' The BOF record must be the first record in the file.
            BF.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

            ' write the BOF marker
            BF.Write(BEG_FILE_MARKER.opcode)
            BF.Write(BEG_FILE_MARKER.length)
            BF.Write(BEG_FILE_MARKER.version)
            BF.Write(BEG_FILE_MARKER.ftype)
        Catch ex As Exception

            OpenSpreadsheet = False ' oops - failed to open file

        End Try

    End Function

    ''' <summary>
    ''' Writes the EOF record and closes the file. BF is Nothing afterwards, so nothing more may be
    ''' written until OpenSpreadsheet runs again.
    ''' </summary>
    Public Sub CloseSpreadsheet()
        ' Closes the current spreadsheet file
        '   BF is binary data buffer with data to be written to file


        ' Write out EOF marker area - empty for now
        BF.Write(END_FILE_MARKER.opcode)
        BF.Write(END_FILE_MARKER.length)

        ' save to file and close it
        BF.Close()
        FS.Close()
        FS = Nothing
        BF = Nothing
    End Sub

    Public Sub WriteValue(ByVal ValueType As ValueTypes, _
        ByVal CellFontUsed As CellFont, ByVal Alignment As CellAlignment, _
        ByVal HiddenLocked As CellHiddenLocked, ByVal lrow As Long, _
        ByVal lcol As Long, ByVal value As Object)
        ' Writes the specified value cell to buffer
        ' Value can be numeric or text string
        ' Value can be in any cell in the spreadsheet
        '   ValueType is one of Excel.xlsInteger, xlsNumber or xlsText
        '   CellFontUsed is one of xlsFont0 to xlsFont3 depending on font
        '   Alignment is one of xlsCentre, xlsLeft or xlsRight
        '   HiddenLocked is one of xlsLocked, xlsHidden or xlsNormal
        '   lrow is 1..32768
        '   lcol is 1..255

        Dim BigCol As Short
        Dim BigRow As Short

        ' convert integer column and row, to signed integer
        If (lrow > 32768) Then
            ' Row and column are one-based on input and zero-based in the file. Values above 32768
            ' are wrapped into the signed range so their 16 bits still read as the unsigned
            ' number. For example, row 40000 becomes 40000 - 65537 = -25537, which is read back as
            ' 39999.
            BigRow = CShort(lrow - 65536 - 1)
        Else
            BigRow = CShort(lrow - 1)
        End If
        If (lcol > 32768) Then
            BigCol = CShort(lcol - 65536 - 1)
        Else
            BigCol = CShort(lcol - 1)
        End If

        ' Now write the appropriate type of value to the file
        Select Case ValueType

            Case ValueTypes.xlsInteger

                Dim ip As tInteger
                ip.opcode = 2
                ' 9 data bytes: row 2, col 2, three attribute bytes and a 2-byte value. CShort
                ' throws for values outside -32768 to 32767.
                ip.length = 9
                ip.row = BigRow
                ip.col = BigCol
                ip.rgbAttr1 = CByte(HiddenLocked)
                ip.rgbAttr2 = CByte(CellFontUsed)
                ip.rgbAttr3 = CByte(Alignment)
                ip.intValue = CShort(value)

                ' write to the file
                BF.Write(ip.opcode)
                BF.Write(ip.length)
                BF.Write(ip.row)
                BF.Write(ip.col)
                BF.Write(ip.rgbAttr1)
                BF.Write(ip.rgbAttr2)
                BF.Write(ip.rgbAttr3)
                BF.Write(ip.intValue)

            Case ValueTypes.xlsNumber

                Dim np As tNumber
                np.opcode = 3
                ' 15 data bytes: row 2, col 2, three attribute bytes and an 8-byte Double.
                np.length = 15
                np.row = BigRow
                np.col = BigCol
                np.rgbAttr1 = CByte(HiddenLocked)
                np.rgbAttr2 = CByte(CellFontUsed)
                np.rgbAttr3 = CByte(Alignment)
                np.NumberValue = CDbl(value)

                ' write to the file
                BF.Write(np.opcode)
                BF.Write(np.length)
                BF.Write(np.row)
                BF.Write(np.col)
                BF.Write(np.rgbAttr1)
                BF.Write(np.rgbAttr2)
                BF.Write(np.rgbAttr3)
                BF.Write(np.NumberValue)

            Case ValueTypes.xlsText

                Dim tp As tText
                Dim bytVal As Byte
                Dim index As Short
                Dim svalue As String
                Dim i As Short

                '--- create record
                svalue = CStr(value)
                index = CShort(Len(svalue))
                tp.opcode = 4
                tp.length = 10
                ' The character count is held in one byte, so text longer than 255 characters is
                ' cut to its first 255.
                If (index > 255) Then
                    index = 255
                    tp.TextLength = 255
                Else
                    tp.TextLength = CByte(index)
                End If
                ' The length is 8 fixed bytes (row 2, col 2, three attribute bytes, one length
                ' byte) plus the text. For example, a 5-character value gives 13.
                tp.length = CShort(8 + index)
                tp.row = BigRow
                tp.col = BigCol
                tp.rgbAttr1 = CByte(HiddenLocked)
                tp.rgbAttr2 = CByte(CellFontUsed)
                tp.rgbAttr3 = CByte(Alignment)

                ' --- write out the record up to the string
                BF.Write(tp.opcode)
                BF.Write(tp.length)
                BF.Write(tp.row)
                BF.Write(tp.col)
                BF.Write(tp.rgbAttr1)
                BF.Write(tp.rgbAttr2)
                BF.Write(tp.rgbAttr3)
                BF.Write(tp.TextLength)

                ' -- now write out the string
                For i = 1 To index
                    ' Each character is written as a single byte, and CByte throws if Asc returns
                    ' more than 255.
                    bytVal = CByte(Asc(Mid(svalue, i, 1)))
                    BF.Write(bytVal)
                Next

        End Select

    End Sub

    Public Sub SetMargin(ByVal Margin As MarginTypes, _
        ByVal MarginValue As Double)
        ' Sets the specified margin type in the specified file to margin
        '   Margin is one of Excel.xlsLeftMargin, xlsRightMargin,
        '                     xlsTopMargin, xlsBottomMargin
        '   MarginValue is the new margin type

        Dim mp As MARGIN_RECORD_LAYOUT ' margin record data

        ' clear record, set opcode values
        mp.opcode = CShort(Margin)
        ' The data is a single 8-byte Double in inches.
        mp.length = 8
        mp.MarginValue = MarginValue

        ' write the record to the file
        BF.Write(mp.opcode)
        BF.Write(mp.length)
        BF.Write(mp.MarginValue)

    End Sub

    Public Sub SetColumnWidth(ByVal FirstColumn As Byte, _
        ByVal LastColumn As Byte, ByVal WidthValue As Integer)
        ' Sets the width of the specified columns in the specified spreadsheet
        '   FirstColumn is column number of first column with this width,
        '       one-based
        '   LastColumn is column number of last column with this width,
        '       one-based
        '   WidthValue is the new column size
        '       to 224 default characters

        Dim cp As COLWIDTH_RECORD ' column width data

        ' clear record, set opcode values
        cp.opcode = &H24S   ' 24H for specifying column width
        cp.length = 4
        ' Columns are one-based here. A FirstColumn or LastColumn of 0 makes CByte throw.
        cp.col1 = CByte(FirstColumn - 1)  ' col number - 0 to 255
        cp.col2 = CByte(LastColumn - 1)  ' col number - 0 to 255
        ' Width is stored in 1/256ths of a character, so 10 becomes 2560. A WidthValue above 127
        ' overflows the Short and throws.
        cp.ColumnWidth = CShort(WidthValue * 256) ' column width in units

        ' write the record to the file
        BF.Write(cp.opcode)
        BF.Write(cp.length)
        BF.Write(cp.col1)
        BF.Write(cp.col2)
        BF.Write(cp.ColumnWidth)

    End Sub

    Public Sub SetFont(ByVal FontName As String, ByVal FontHeight As Integer, _
        ByVal FontFormat As FontFormatting)
        ' Sets the specified font in the specified spreadsheet
        '   FontName is the font name, as a text string
        '   FontHeight is the font height in points
        '   FontFormat is the font format - one or more or zero of
        '       Excel.xlsBold, xlsItalic, xlsUnderline, xlsStrikeout
        'Character Spreadsheet file structure specifies width 1 for
        '   each of these items, so any value over 1 will probably
        '   cause problems reading the spreadsheet.

        Dim fp As FONT_RECORD ' font record data
        Dim length As Short
        Dim index As Integer
        Dim bytVal As Byte

        '--- get the length of the FontName
        length = CShort(Len(FontName))

        ' clear record, set opcode values
        fp.opcode = &H31
        ' 5 fixed data bytes (height 2, two attribute bytes, name length 1) plus the name, so a
        ' 5-character name gives 10. Names over 255 characters make CByte throw.
        fp.length = CShort(5 + length)
        ' Height is stored in twentieths of a point, so 10 points becomes 200.
        fp.FontHeight = CShort(FontHeight * 20)
        fp.FontAttributes1 = CByte(FontFormat)
        fp.FontAttributes2 = 0  'others all zeros
        fp.FontNameLength = CByte(Len(FontName))

        ' Write the record leading up to the font name string
        BF.Write(fp.opcode)
        BF.Write(fp.length)
        BF.Write(fp.FontHeight)
        BF.Write(fp.FontAttributes1)
        BF.Write(fp.FontAttributes2)
        BF.Write(fp.FontNameLength)


        ' Now write the font name
        For index = 1 To length
            ' process values one byte at a time
            bytVal = CByte(Asc(Mid(FontName, index, 1)))
            BF.Write(bytVal)
        Next
    End Sub

    Public Sub SetHeader(ByVal HeaderText As String)
        ' Sets the header text in the specified file
        '   HeaderText contains the new header text

        Dim hp As HEADER_FOOTER_RECORD ' header record data
        Dim index As Short
        Dim length As Integer
        Dim bytVal As Byte

        length = Len(HeaderText)

        ' clear record, set opcode values
        hp.opcode = &H14S
        ' One length byte plus the text, so "Page" gives 5. Headers over 255 characters make CByte
        ' throw.
        hp.length = CShort(1 + length)
        hp.TextLength = CByte(Len(HeaderText))

        ' Write the record up to the header text
        BF.Write(hp.opcode)
        BF.Write(hp.length)
        BF.Write(hp.TextLength)

        ' Now write the header text
        For index = 1 To length
            ' process header one byte at a time
            bytVal = CByte(Asc(Mid(HeaderText, index, 1)))
            BF.Write(bytVal)
        Next
    End Sub

    Public Sub SetFooter(ByVal FooterText As String)
        ' Sets the footer text in the current spreadsheet
        '   FooterText contains the new footer text

        Dim fp As HEADER_FOOTER_RECORD ' footer record data
        Dim index As Integer
        Dim length As Short
        Dim bytval As Byte

        length = CShort(Len(FooterText))

        ' clear record, set opcode values
        fp.opcode = &H15S
        fp.length = CShort(1 + length) ' +1 for length byte
        fp.TextLength = CByte(Len(FooterText))

        ' Write the record up to the footer text
        BF.Write(fp.opcode)
        BF.Write(fp.length)
        BF.Write(fp.TextLength)

        ' Now write the footer - one byte at a time
        For index = 1 To length
            bytval = CByte(Asc(Mid(FooterText, index, 1)))
            BF.Write(bytval)
        Next
    End Sub

    Public Sub SetFilePassword(ByVal PasswordText As String)
        ' Writes password information to the spreadsheet file
        '   PasswordText contains the new password

        Dim pp As PASSWORD_RECORD ' password record data
        Dim index As Short
        Dim bytVal As Byte
        Dim length As Short

        length = CShort(Len(PasswordText))

        ' clear record, set opcode values
        pp.opcode = &H2FS ' opcode value per Excel file documentation
        ' No length byte comes before the text, so the record length equals the password length.
        pp.length = length ' note that the entire record is the password

        ' Write the record up to the password text
        BF.Write(pp.opcode)
        BF.Write(pp.length)

        ' Now write the password
        For index = 1 To length
            ' process password one byte at a time
            bytVal = CByte(Asc(Mid(PasswordText, index, 1)))
            BF.Write(bytVal)
        Next

    End Sub

    Public Sub PrintGridLines(ByVal newvalue As Boolean)
        ' Prints gridlines
        '   BF is binary data buffer
        '   newvalue = TRUE to print gridlines,
        '              = FALSE to not print gridlines

        Dim gp As PRINT_GRIDLINES_RECORD ' gridline record data

        gp.opcode = &H2BS
        gp.length = 2S
        ' Any nonzero flag means print, and only 1 or 0 is ever written.
        If newvalue Then
            ' gridlines to be printed
            gp.PrintFlag = 1
        Else
            ' gridlines not to be printed
            gp.PrintFlag = 0
        End If

        ' Write the entire record to buffer
        BF.Write(gp.opcode)
        BF.Write(gp.length)
        BF.Write(gp.PrintFlag)

    End Sub

    Public Sub ProtectSpreadsheet(ByVal newvalue As Boolean)
        ' Write-protects the spreadsheet
        '   BF is binary data buffer
        '   newvalue = TRUE to protect the spreadsheet
        '              = FALSE to not protect the spreadsheet

        Dim sp As PROTECT_SPREADSHEET_RECORD ' write-protect record data

        ' Set the record values
        sp.opcode = &H12S
        sp.length = 2S
        If newvalue Then
            ' spreadsheet is to be protected
            sp.Protect = 1
        Else
            ' spreadsheet is not to be protected
            sp.Protect = 0
        End If

        ' Write the entire record to buffer
        BF.Write(sp.opcode)
        BF.Write(sp.length)
        BF.Write(sp.Protect)

    End Sub

    Public Enum MarginTypes
        ' to be used with SetMargin procedure
        xlsLeftMargin = &H26
        xlsRightMargin = &H27
        xlsTopMargin = &H28
        xlsBottomMargin = &H29
    End Enum

    Public Enum FontFormatting
        ' can be sent to font procedure - attained using OR function
        xlsNoFormat = &H0
        xlsBold = &H1
        xlsItalic = &H2
        xlsUnderline = &H4
        xlsStrikeout = &H8
    End Enum

    ''' <summary>
    ''' Fills the fixed BOF and EOF records once per instance. END_FILE_MARKER.length stays at its
    ''' default of 0, so the EOF record carries no data.
    ''' </summary>
    Public Sub New()

        BEG_FILE_MARKER.opcode = &H9S
        BEG_FILE_MARKER.length = &H4S  ' length of always-present data
        BEG_FILE_MARKER.version = &H2S ' spreadsheet compiled for Excel version 2.0
        BEG_FILE_MARKER.ftype = &H10S  ' 10 hex - spreadsheet file
        ' For chart, ftype wd = 20 hex

        END_FILE_MARKER.opcode = &HAS ' Marks the end of the file
    End Sub

End Class
