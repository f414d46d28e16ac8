namespace CaldeLix.MobileDemoWebService130000 {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://mobiledemo.ixvolor.example/", ConfigurationName="CaldeLix.MobileDemoWebService130000.MobileDemoWebService130000Soap")]
    public interface MobileDemoWebService130000Soap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://mobiledemo.ixvolor.example/Echo", ReplyAction="*")]
        CaldeLix.MobileDemoWebService130000.EchoResponse Echo(CaldeLix.MobileDemoWebService130000.EchoRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://mobiledemo.ixvolor.example/Echo", ReplyAction="*")]
        System.IAsyncResult BeginEcho(CaldeLix.MobileDemoWebService130000.EchoRequest request, System.AsyncCallback callback, object asyncState);
        
        CaldeLix.MobileDemoWebService130000.EchoResponse EndEcho(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://mobiledemo.ixvolor.example/CreateTech", ReplyAction="*")]
        CaldeLix.MobileDemoWebService130000.CreateTechResponse CreateTech(CaldeLix.MobileDemoWebService130000.CreateTechRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://mobiledemo.ixvolor.example/CreateTech", ReplyAction="*")]
        System.IAsyncResult BeginCreateTech(CaldeLix.MobileDemoWebService130000.CreateTechRequest request, System.AsyncCallback callback, object asyncState);
        
        CaldeLix.MobileDemoWebService130000.CreateTechResponse EndCreateTech(System.IAsyncResult result);
    }
}
