Imports System.Net.Sockets
''' <summary>
''' Sends text commands over UDP to a cable test unit. Requests and replies use port 65535.
''' </summary>
Public Class CFAT810_ExtendedCableIO
    Inherits CFAT810Base

    ''' <summary>
    ''' Sends "PS/&lt;sIO&gt;/&lt;sState&gt;" and returns the code from GetResult_UDP. Any exception
    ''' gives -3. Out_Msg is always reset to "" first.
    ''' </summary>
    Public Function S_IOState(ByVal sDestIP As String, ByVal sIO As String, ByVal sState As String, ByRef Out_Msg As String) As Integer

        '-----------------------------------------------------------------
        ' Set the DO ON/OFF commands
        '-----------------------------------------------------------------

        Dim UDPClient As CUdpClient = Nothing
        Dim sCmd As String = ""

        'Set Out Msg Like Null
        Out_Msg = ""

        Try

            'Init the Clear _UdpClient and instruction
            UDPClient = New CUdpClient(65535)

            ' For example, sIO = 3 and sState = 1 give "PS/3/1".
            sCmd = "PS/" & sIO & "/" & sState

            'Use the client send Instruction
            UDPClient.SendData(sCmd, sDestIP, 65535)

            S_IOState = GetResult_UDP(UDPClient, Out_Msg)

            ' GetResult_UDP is given this client, so it is closed only after that call returns.
            UDPClient.UdpClientClose()

        Catch ex As Exception
            S_IOState = EM_ERR_COMMAND_EXECUTION_FAILED
        End Try

    End Function

    ''' <summary>
    ''' Reads an output with "PG/&lt;sIO&gt;". The port, the return codes and -3 on exception are
    ''' the same as in S_IOState.
    ''' </summary>
    Public Function G_IOState(ByVal sDestIP As String, ByVal sIO As String, ByRef Out_Msg As String) As Integer

        '-----------------------------------------------------------------
        ' Get the DO ON/OFF commands
        '-----------------------------------------------------------------

        Dim UDPClient As CUdpClient = Nothing
        Dim sCmd As String = ""

        'Set Out Msg Like Null
        Out_Msg = ""

        Try

            'Init the Clear _UdpClient and instruction
            UDPClient = New CUdpClient(65535)

            sCmd = "PG/" & sIO

            'Use the client send Instruction
            UDPClient.SendData(sCmd, sDestIP, 65535)

            G_IOState = GetResult_UDP(UDPClient, Out_Msg)

            UDPClient.UdpClientClose()

        Catch ex As Exception
            G_IOState = EM_ERR_COMMAND_EXECUTION_FAILED
        End Try

    End Function
End Class
