' Stand-in for the Modbus RTU device the program talks to. It opens a pseudo-terminal (the far
' end of a socat pair whose other end the program opens as COM1) and hands the protocol to
' Debian's libmodbus5: every request for its slave address is answered from its own coils,
' discrete inputs, holding registers and input registers (100 of each, all starting at 0,
' keeping what is written; a request past them gets exception 2). Requests for another
' address are ignored by libmodbus (no reply). Each reply waits as long as it would take on a
' 9600 baud line for the request to go out and the 3.5-character RTU silence to pass (11 bits,
' about 1.15 ms, a character), since a pseudo-terminal would otherwise answer at once.
'
' Usage: mono Device.exe <pseudo-terminal> [slave address, default 1]
'   e.g. socat pty,raw,echo=0,link=COM1 pty,raw,echo=0,link=device.tty &
'        mono Device.exe device.tty 1

Module Device

    ' modbus_t *modbus_new_rtu(const char *device, int baud, char parity, int data_bit, int stop_bit);
    Private Declare Ansi Function modbus_new_rtu Lib "libmodbus.so.5" (ByVal device As String, ByVal baud As Integer, ByVal parity As Byte, ByVal data_bit As Integer, ByVal stop_bit As Integer) As IntPtr
    ' int modbus_set_slave(modbus_t *ctx, int slave);
    Private Declare Function modbus_set_slave Lib "libmodbus.so.5" (ByVal ctx As IntPtr, ByVal slave As Integer) As Integer
    ' int modbus_connect(modbus_t *ctx);
    Private Declare Function modbus_connect Lib "libmodbus.so.5" (ByVal ctx As IntPtr) As Integer
    ' modbus_mapping_t *modbus_mapping_new(int nb_bits, int nb_input_bits, int nb_registers, int nb_input_registers);
    Private Declare Function modbus_mapping_new Lib "libmodbus.so.5" (ByVal nb_bits As Integer, ByVal nb_input_bits As Integer, ByVal nb_registers As Integer, ByVal nb_input_registers As Integer) As IntPtr
    ' int modbus_receive(modbus_t *ctx, uint8_t *req);
    Private Declare Function modbus_receive Lib "libmodbus.so.5" (ByVal ctx As IntPtr, <[In], Out> ByVal req As Byte()) As Integer
    ' int modbus_reply(modbus_t *ctx, const uint8_t *req, int req_length, modbus_mapping_t *mb_mapping);
    Private Declare Function modbus_reply Lib "libmodbus.so.5" (ByVal ctx As IntPtr, ByVal req As Byte(), ByVal req_length As Integer, ByVal mb_mapping As IntPtr) As Integer
    ' int modbus_set_response_timeout(modbus_t *ctx, uint32_t to_sec, uint32_t to_usec);
    Private Declare Function modbus_set_response_timeout Lib "libmodbus.so.5" (ByVal ctx As IntPtr, ByVal to_sec As UInteger, ByVal to_usec As UInteger) As Integer
    ' int modbus_flush(modbus_t *ctx);
    Private Declare Function modbus_flush Lib "libmodbus.so.5" (ByVal ctx As IntPtr) As Integer
    ' const char *modbus_strerror(int errnum);
    Private Declare Function modbus_strerror Lib "libmodbus.so.5" (ByVal errnum As Integer) As IntPtr

    ' MODBUS_RTU_MAX_ADU_LENGTH in modbus-rtu.h.
    Private Const MaxAdu As Integer = 256
    Private Const Size As Integer = 100

    Function Main(ByVal args As String()) As Integer
        If args.Length < 1 OrElse args.Length > 2 Then
            Console.Error.WriteLine("usage: mono Device.exe <pseudo-terminal> [slave address]")
            Return 2
        End If
        Dim path As String = args(0)
        Dim slave As Integer = 1
        If args.Length = 2 AndAlso (Not Integer.TryParse(args(1), slave) OrElse slave < 1 OrElse slave > 247) Then
            Console.Error.WriteLine("slave address must be 1 to 247: " & args(1))
            Return 2
        End If

        Dim ctx As IntPtr = modbus_new_rtu(path, 9600, CByte(AscW("N"c)), 8, 1)
        If ctx = IntPtr.Zero Then Return Fail("modbus_new_rtu")
        If modbus_set_slave(ctx, slave) = -1 Then Return Fail("modbus_set_slave")
        ' After a request for another slave, libmodbus's next receive waits up to the response
        ' timeout for that slave's reply and throws away what comes. No other slave shares this
        ' line, so that wait is cut to 1 ms; with the default 0.5 s the program's next request
        ' would be swallowed as that reply.
        If modbus_set_response_timeout(ctx, 0UI, 1000UI) = -1 Then Return Fail("modbus_set_response_timeout")
        If modbus_connect(ctx) = -1 Then Return Fail("modbus_connect " & path)
        Dim mapping As IntPtr = modbus_mapping_new(Size, Size, Size, Size)
        If mapping = IntPtr.Zero Then Return Fail("modbus_mapping_new")

        Console.WriteLine("device ready on " & path & ", slave " & slave)
        Console.Out.Flush()

        Dim req(MaxAdu - 1) As Byte
        Do
            Dim n As Integer = modbus_receive(ctx, req)
            If n > 0 Then
                Threading.Thread.Sleep(CInt(Math.Ceiling((n + 3.5) * 11 * 1000 / 9600)))
                modbus_reply(ctx, req, n, mapping)
            ElseIf n < 0 Then
                ' Nothing came (a pseudo-terminal may read 0 bytes) or a bad frame (wrong CRC,
                ' unknown function code, cut short): go on, after letting the rest of a bad frame
                ' arrive and dropping it, so that the next request is read from its first byte.
                Threading.Thread.Sleep(20)
                modbus_flush(ctx)
            End If
            ' n = 0: a request for another slave address, ignored.
        Loop
    End Function

    Private Function Fail(ByVal what As String) As Integer
        Dim errno As Integer = Marshal.GetLastWin32Error()
        Console.Error.WriteLine(what & " failed: " & Marshal.PtrToStringAnsi(modbus_strerror(errno)))
        Return 1
    End Function

End Module
