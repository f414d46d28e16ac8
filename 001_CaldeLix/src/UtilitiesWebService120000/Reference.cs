namespace CaldeLix.UtilitiesWebService120000 {
    using System.Runtime.Serialization;
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://escwebservices.ixvolor.example/", ConfigurationName="CaldeLix.UtilitiesWebService120000.UtilitiesWebService120001Soap")]
    public interface UtilitiesWebService120001Soap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://escwebservices.ixvolor.example/AddToLog", ReplyAction="*")]
        CaldeLix.UtilitiesWebService120000.AddToLogResponse AddToLog(CaldeLix.UtilitiesWebService120000.AddToLogRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://escwebservices.ixvolor.example/AddToLog", ReplyAction="*")]
        System.IAsyncResult BeginAddToLog(CaldeLix.UtilitiesWebService120000.AddToLogRequest request, System.AsyncCallback callback, object asyncState);
        
        CaldeLix.UtilitiesWebService120000.AddToLogResponse EndAddToLog(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://escwebservices.ixvolor.example/LogFeature", ReplyAction="*")]
        CaldeLix.UtilitiesWebService120000.LogFeatureResponse LogFeature(CaldeLix.UtilitiesWebService120000.LogFeatureRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://escwebservices.ixvolor.example/LogFeature", ReplyAction="*")]
        System.IAsyncResult BeginLogFeature(CaldeLix.UtilitiesWebService120000.LogFeatureRequest request, System.AsyncCallback callback, object asyncState);
        
        CaldeLix.UtilitiesWebService120000.LogFeatureResponse EndLogFeature(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://escwebservices.ixvolor.example/GetConnectionsServerErrorLocation", ReplyAction="*")]
        CaldeLix.UtilitiesWebService120000.GetConnectionsServerErrorLocationResponse GetConnectionsServerErrorLocation(CaldeLix.UtilitiesWebService120000.GetConnectionsServerErrorLocationRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://escwebservices.ixvolor.example/GetConnectionsServerErrorLocation", ReplyAction="*")]
        System.IAsyncResult BeginGetConnectionsServerErrorLocation(CaldeLix.UtilitiesWebService120000.GetConnectionsServerErrorLocationRequest request, System.AsyncCallback callback, object asyncState);
        
        CaldeLix.UtilitiesWebService120000.GetConnectionsServerErrorLocationResponse EndGetConnectionsServerErrorLocation(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://escwebservices.ixvolor.example/GetSettings", ReplyAction="*")]
        CaldeLix.UtilitiesWebService120000.GetSettingsResponse GetSettings(CaldeLix.UtilitiesWebService120000.GetSettingsRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://escwebservices.ixvolor.example/GetSettings", ReplyAction="*")]
        System.IAsyncResult BeginGetSettings(CaldeLix.UtilitiesWebService120000.GetSettingsRequest request, System.AsyncCallback callback, object asyncState);
        
        CaldeLix.UtilitiesWebService120000.GetSettingsResponse EndGetSettings(System.IAsyncResult result);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://escwebservices.ixvolor.example/SendFollowUpEmail", ReplyAction="*")]
        CaldeLix.UtilitiesWebService120000.SendFollowUpEmailResponse SendFollowUpEmail(CaldeLix.UtilitiesWebService120000.SendFollowUpEmailRequest request);
        
        [System.ServiceModel.OperationContractAttribute(AsyncPattern=true, Action="http://escwebservices.ixvolor.example/SendFollowUpEmail", ReplyAction="*")]
        System.IAsyncResult BeginSendFollowUpEmail(CaldeLix.UtilitiesWebService120000.SendFollowUpEmailRequest request, System.AsyncCallback callback, object asyncState);
        
        CaldeLix.UtilitiesWebService120000.SendFollowUpEmailResponse EndSendFollowUpEmail(System.IAsyncResult result);
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="eProducts", Namespace="http://escwebservices.ixvolor.example/")]
    public enum eProducts : int {
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        FrontOffice = 0,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        MobileWeb = 1,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        MobileWebNew = 2,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        Android = 3,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        iPhone = 4,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        iPad = 5,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        WindowsPhone = 6,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        PocketPC = 7,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        Windows = 8,
    }
}
