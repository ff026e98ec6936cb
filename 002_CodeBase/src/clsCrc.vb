Option Strict Off
Option Explicit On
'---------------------------------------------------------------------------
''' <summary>
''' Keeps a 256-entry lookup table, built once by the constructor, plus the last checksum as a
''' number and as text for Access.
''' </summary>
Class clsCrc
	
	'--- Table For Fast CRC
	Dim crcTable(255) As Long
	
	'--- Stored value
	Private mvarStoredVal As Long
	Private mvarStoredString As String
	
	Friend Function Access(Optional ByVal FirstDig As Object = 1, Optional ByVal LastDig As Object = -1) As Long

		'--- Return stored CRC (or part of it), and leave value intact
		
		Dim lEndPos, lPos As Integer
		Dim iL As Integer
		
		iL = Len(mvarStoredString)
		' With no checksum stored yet, Access returns 0.
		If iL = 0 Then
			Access = 0
			Exit Function
		End If
		
		' LastDig of 0 or less means through the end. For a stored " 1234", Access(2, 3) gives
		' "12".
		If LastDig > 0 Then
			lEndPos = LastDig '--- Ending position
		Else
			lEndPos = iL
		End If
		
		'--- Find beginning position
		If FirstDig > iL Then
			lPos = lEndPos
		Else
			lPos = FirstDig
		End If

		'--- Return the requested section
        Access = Mid(mvarStoredString, lPos, (lEndPos - lPos) + 1)

    End Function
	
	Friend Function CRC32(ByRef bArrayIn() As Byte, ByVal lLen As Long, Optional ByVal lcrc As Long = 0) As Long

        '--- Return the checksum

        Dim lPtr As Long
		Dim lTemp As Long
		
		If lLen = 0 Then
			CRC32 = &HFFFFFFFF
			Exit Function
		End If
		
		'--- Initialize the starting crc
		lTemp = lcrc Xor &HFFFFFFFF
		For lPtr = 0 To lLen
			lTemp = ((lTemp And &HFFFFFF00) \ &H100) And &HFFFFFF Xor crcTable((lTemp And &HFF) Xor bArrayIn(lPtr))
		Next lPtr
		
		'--- Store value in class and string
		CRC32 = lTemp Xor &HFFFFFFFF
		mvarStoredVal = lTemp Xor &HFFFFFFFF
        ' Str puts a leading space before non-negative values, so the digits start at position 2
        ' for Access.
        mvarStoredString = Str(mvarStoredVal)
		
    End Function

    Private Function BuildTable() As Boolean

        '--- Reference:  Technical Note TN-25-93-11, Using Cyclic Redundancy
        '      Check Codes
        '--- Build the fast CRC table

        Dim lCRC As Long
        Dim i As Long
        Dim j As Long

        For i = 0 To 255

            lCRC = i

            For j = 0 To 7

                If lCRC And &H1 Then
                    ' Each step shifts right one bit and XORs the reflected CRC-32 polynomial when
                    ' the dropped bit was 1. The mask stops any high bit being carried into the
                    ' shift.
                    lCRC = ((lCRC And &HFFFFFFFE) \ 2) And &H7FFFFFFF Xor &HEDB88320
                Else
                    lCRC = ((lCRC And &HFFFFFFFE) \ 2) And &H7FFFFFFF
                End If

            Next j

            crcTable(i) = lCRC

        Next i

        BuildTable = True

    End Function

	Friend Sub New()
		
		'--- Initialize table
        BuildTable()
		
	End Sub
End Class
'---------------------------------------------------------------------------
