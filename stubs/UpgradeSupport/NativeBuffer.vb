' Part of the UpgradeSupport stand-in (no outside code): how the SafeNative stand-ins hand data
' back through the caller's buffers as the Win32 calls do — a String buffer gets the text and a
' closing Chr(0), a Byte buffer passed as its first element (ByRef arr(0)) gets the bytes from
' that element on.

Namespace UpgradeSupport.SafeNative

    Friend Module NativeBuffer

        Private Delegate Sub BlockCopy(ByRef dest As Byte, ByRef src As Byte, ByVal length As Integer)

        ' cpblk copies length bytes between two managed references (here: array elements).
        Private ReadOnly CopyBlock As BlockCopy = MakeCopyBlock()

        Private Function MakeCopyBlock() As BlockCopy
            Dim byRefByte As Type = GetType(Byte).MakeByRefType()
            Dim dm As New DynamicMethod("CopyBlock", Nothing, New Type() {byRefByte, byRefByte, GetType(Integer)}, GetType(NativeBuffer).Module, True)
            Dim il As ILGenerator = dm.GetILGenerator()
            il.Emit(OpCodes.Ldarg_0)
            il.Emit(OpCodes.Ldarg_1)
            il.Emit(OpCodes.Ldarg_2)
            il.Emit(OpCodes.Cpblk)
            il.Emit(OpCodes.Ret)
            Return CType(dm.CreateDelegate(GetType(BlockCopy)), BlockCopy)
        End Function

        ''' <summary>Writes value and Chr(0) over the start of buffer, keeping the rest of it.</summary>
        Public Sub Fill(ByRef buffer As String, ByVal value As String)
            Dim written As String = value & ChrW(0)
            If buffer IsNot Nothing AndAlso buffer.Length > written.Length Then written &= buffer.Substring(written.Length)
            buffer = written
        End Sub

        ''' <summary>Copies data into the caller's byte buffer that starts at dest.</summary>
        Public Sub ToBytes(ByVal data() As Byte, ByRef dest As Byte)
            If data.Length > 0 Then CopyBlock(dest, data(0), data.Length)
        End Sub

        ''' <summary>Reads length bytes from the caller's byte buffer that starts at src.</summary>
        Public Function FromBytes(ByRef src As Byte, ByVal length As Integer) As Byte()
            Dim data(length - 1) As Byte
            CopyBlock(data(0), src, length)
            Return data
        End Function

    End Module

End Namespace
