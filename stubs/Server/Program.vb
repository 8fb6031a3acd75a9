' Stand-in for the vendor's cloud as one process on 127.0.0.1: WCF CloudCommon.svc and CloudKorisnici.svc
' on 8731, the mirror and sign-in on 8732, the Remoting chat server on 8733.
' Usage: mono StandInServer.exe [dataFolder]   (dataFolder holds data.xml and mirror/; default: beside the exe)
Imports System.Runtime.Remoting

Module Program

    Sub Main(args As String())
        State.Load(If(args.Length > 0, Path.GetFullPath(args(0)), AppDomain.CurrentDomain.BaseDirectory))

        Dim binding As New BasicHttpBinding(BasicHttpSecurityMode.None)
        binding.MaxReceivedMessageSize = 16 * 1024 * 1024
        binding.HostNameComparisonMode = HostNameComparisonMode.Exact ' listen on 127.0.0.1 only
        Dim common As New ServiceHost(GetType(CloudCommonService))
        common.AddServiceEndpoint(GetType(ICloudCommon), binding, "http://127.0.0.1:8731/ba/CloudCommon.svc")
        common.Open()
        Dim korisnici As New ServiceHost(GetType(CloudKorisniciService))
        korisnici.AddServiceEndpoint(GetType(ICloudKorisnici), binding, "http://127.0.0.1:8731/ba/CloudKorisnici.svc")
        korisnici.Open()

        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://127.0.0.1:8732/")
        listener.Start()
        Dim web As New Threading.Thread(Sub() Mirror.Serve(listener))
        web.IsBackground = True
        web.Start()

        Dim props As New Hashtable From {{"port", 8733}, {"bindTo", "127.0.0.1"}}
        Channels.ChannelServices.RegisterChannel(New Channels.Http.HttpChannel(props, Nothing, Nothing), False)
        RemotingConfiguration.RegisterWellKnownServiceType(GetType(ChatServer), "ChatServer.soap", WellKnownObjectMode.Singleton)

        Console.WriteLine("READY")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
