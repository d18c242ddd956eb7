Option Explicit On

Namespace Global.Utilities

    ''' <summary>
    ''' Moves values into and out of the unit's byte buffers, least significant byte first. Each
    ''' call moves intIndex past the bytes it wrote or read: a float takes 4 bytes and the unit's
    ''' integer 2.
    ''' </summary>
    Public Class BinaryConvertor

        Public Sub FloatToBytes(ByVal sngValue As Single, ByRef bytBuffer() As Byte, ByRef intIndex As Integer)
            Dim bytValue() As Byte = BitConverter.GetBytes(sngValue)
            If Not BitConverter.IsLittleEndian Then Array.Reverse(bytValue)
            Array.Copy(bytValue, 0, bytBuffer, intIndex, 4)
            intIndex += 4
        End Sub

        Public Function BytesToFloat(ByRef bytBuffer() As Byte, ByRef intIndex As Integer) As Single
            Dim bytValue(3) As Byte
            Array.Copy(bytBuffer, intIndex, bytValue, 0, 4)
            If Not BitConverter.IsLittleEndian Then Array.Reverse(bytValue)
            intIndex += 4
            Return BitConverter.ToSingle(bytValue, 0)
        End Function

        Public Sub IntToBytes(ByVal intValue As Int32, ByRef bytBuffer() As Byte, ByRef intIndex As Integer)
            bytBuffer(intIndex) = CByte(intValue And &HFF)
            bytBuffer(intIndex + 1) = CByte((intValue >> 8) And &HFF)
            intIndex += 2
        End Sub

        Public Function BytesToInt(ByRef bytBuffer() As Byte, ByRef intIndex As Integer) As Int16
            Dim intValue As Integer = bytBuffer(intIndex) Or (CInt(bytBuffer(intIndex + 1)) << 8)
            intIndex += 2
            Return CShort(IIf(intValue > &H7FFF, intValue - &H10000, intValue))
        End Function

    End Class

End Namespace
