' Does the part of the suite's client program, which loads the server as a COM server: it creates
' the server and drives it through ISAFServer, printing what each job gives.
Imports Mellaria.SAF.SAFServer
Imports Mellaria.SAF.SAFTypeLibNET
Imports Mellaria.SAF.SAFParamsTypeLib
Imports Mellaria.SAF.ServFunctions

Module Program
    Sub Main(ByVal args As String())
        Dim server As New SAFServ()
        Dim host As ISAFServer = server

        ' Table catalogue
        Console.WriteLine("Tables: " & host.TableInfos.Count())
        Console.WriteLine("BBooking module: " & CStr(ParamsValue(host.TableInfos, "BBooking", "SystemDLL")))
        Console.WriteLine("BBooking enabled: " & host.IsEnabled("BBooking"))

        ' Attributes
        Console.WriteLine("Database user: " & CStr(host.Attributes(SAFServerAttributeEnum.safsaDataBaseUser)))
        Console.WriteLine("Demo mode: " & CStr(host.Attributes(SAFServerAttributeEnum.safsaDemoMode)))

        ' Parameter collections
        Dim params As ISAFParams = host.newISAFParams()
        ParamsValue(params, "Order", "Rows", "Qty") = 5
        Console.WriteLine("Order/Rows/Qty: " & CStr(ParamsValue(params, "Order", "Rows", "Qty")))
    End Sub
End Module
