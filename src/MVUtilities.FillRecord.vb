' Builds one record in two parallel arrays that share an index: ActiveTemplate holds how an item
' is described, limited, shown and printed, while ActiveData holds its cleared value storage.
' Because index is passed ByRef and advanced at the end, repeated calls with the same counter fill
' consecutive slots.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module MVUtilities
	
    '*** DATABASE VARIABLES

    '*** FUNCTION TO FILL DIFFERENT MEMORY SPACES AS THEY ARE NEEDED
    '
    Public Sub fill_record(ByRef index As Integer, ByRef Name As String, ByVal Register As Integer, ByVal Change As Boolean, ByVal Format As DATA_TYPES, ByVal SecProcess As PROC_TYPE, ByVal ReadWrite As READ_WRITE, ByRef StrValue As String, ByRef NumValue As String, ByRef DispObj As Control, ByRef DefValue As String, ByVal Min As Single, ByVal Max As Single, ByVal DPPlaces As Byte, ByVal RegMap As Byte, ByRef ToolTip As String, ByRef PrintLabel As String, ByRef UnitsLabel As String, ByVal PrintGroup As PG, ByVal PrintSource As PRT_SRC, ByVal AddCRLF As Boolean)
        ' The index must lie within both ActiveTemplate and ActiveData, or the array access
        ' throws.
        ActiveTemplate(index).Name = Name
        ActiveTemplate(index).Register = Register
        ActiveTemplate(index).DataFormat = Format
        ActiveTemplate(index).SecProcess = SecProcess
        ActiveTemplate(index).ReadWrite = ReadWrite
        ActiveTemplate(index).DispObj = DispObj
        ActiveTemplate(index).DefaultValue = DefValue
        ActiveTemplate(index).Maxvalue = Max
        ActiveTemplate(index).Minvalue = Min
        ActiveTemplate(index).DPPLaces = DPPlaces
        ' CType turns the Byte into an RM value without checking that it names a defined member.
        ActiveTemplate(index).RegMap = CType(RegMap, RM)
        ActiveTemplate(index).TooTip = ToolTip

        ' ReDim gives this slot a new 21-byte buffer (indices 0 to 20), dropping any bytes from an
        ' earlier fill.
        ReDim ActiveData(index).ByteValue(20)
        ActiveData(index).StrValue = ""
        ActiveData(index).ByteValue(0) = 0
        ActiveData(index).ByteValue(1) = 0
        ActiveData(index).ByteValue(2) = 0
        ActiveData(index).ByteValue(3) = 0
        ' The register is also kept with the data entry, so entries in both arrays can be matched
        ' by register.
        ActiveData(index).Register = Register

        ActiveTemplate(index).PrintLabel = PrintLabel
        ActiveTemplate(index).UnitsLabel = UnitsLabel
        ActiveTemplate(index).PrintGroup = PrintGroup
        ActiveTemplate(index).PrintSource = PrintSource
        ActiveTemplate(index).AddCRLF = AddCRLF

        ' Starting with index 5, slot 5 is filled and the caller's counter becomes 6.
        index = index + 1
    End Sub

End Module
