namespace MELREMEX.eInvoices.VNPT_PublicWs {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="VNPT_PublicWs.PublishServiceSoap")]
    public interface PublishServiceSoap {
        
        // CODEGEN: Generating message contract since the operation ImportAndPublishInv is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/ImportAndPublishInv", ReplyAction="*")]
        ImportAndPublishInvResponse ImportAndPublishInv(ImportAndPublishInvRequest request);
        
        // CODEGEN: Generating message contract since the operation ImportInvPattern is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/ImportInvPattern", ReplyAction="*")]
        ImportInvPatternResponse ImportInvPattern(ImportInvPatternRequest request);
        
        // CODEGEN: Generating message contract since the operation ImportInv is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/ImportInv", ReplyAction="*")]
        ImportInvResponse ImportInv(ImportInvRequest request);
        
        // CODEGEN: Generating message contract since the operation publishInv is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/publishInv", ReplyAction="*")]
        publishInvResponse publishInv(publishInvRequest request);
        
        // CODEGEN: Generating message contract since the operation UpdateCus is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/UpdateCus", ReplyAction="*")]
        UpdateCusResponse UpdateCus(UpdateCusRequest request);
        
        // CODEGEN: Generating message contract since the operation setCusCert is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/setCusCert", ReplyAction="*")]
        setCusCertResponse setCusCert(setCusCertRequest request);
        
        // CODEGEN: Generating message contract since the operation ImportInvByPatternSerial is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/ImportInvByPatternSerial", ReplyAction="*")]
        ImportInvByPatternSerialResponse ImportInvByPatternSerial(ImportInvByPatternSerialRequest request);
        
        // CODEGEN: Generating message contract since the operation publishInvFkey is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/publishInvFkey", ReplyAction="*")]
        publishInvFkeyResponse publishInvFkey(publishInvFkeyRequest request);
        
        // CODEGEN: Generating message contract since the operation deleteInvFkey is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/deleteInvFkey", ReplyAction="*")]
        deleteInvFkeyResponse deleteInvFkey(deleteInvFkeyRequest request);
    }
}
