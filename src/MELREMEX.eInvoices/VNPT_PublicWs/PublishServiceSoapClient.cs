namespace MELREMEX.eInvoices.VNPT_PublicWs {
    using System;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class PublishServiceSoapClient : System.ServiceModel.ClientBase<PublishServiceSoap>, PublishServiceSoap {
        
        public PublishServiceSoapClient() {
        }
        
        public PublishServiceSoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        ImportAndPublishInvResponse PublishServiceSoap.ImportAndPublishInv(ImportAndPublishInvRequest request) {
            return base.Channel.ImportAndPublishInv(request);
        }
        
        public string ImportAndPublishInv(string Account, string ACpass, string xmlInvData, string username, string password, string pattern, string serial, int convert) {
            ImportAndPublishInvRequest inValue = new ImportAndPublishInvRequest();
            inValue.Body = new ImportAndPublishInvRequestBody();
            inValue.Body.Account = Account;
            inValue.Body.ACpass = ACpass;
            inValue.Body.xmlInvData = xmlInvData;
            inValue.Body.username = username;
            inValue.Body.password = password;
            inValue.Body.pattern = pattern;
            inValue.Body.serial = serial;
            inValue.Body.convert = convert;
            ImportAndPublishInvResponse retVal = ((PublishServiceSoap)(this)).ImportAndPublishInv(inValue);
            return retVal.Body.ImportAndPublishInvResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        ImportInvPatternResponse PublishServiceSoap.ImportInvPattern(ImportInvPatternRequest request) {
            return base.Channel.ImportInvPattern(request);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        ImportInvResponse PublishServiceSoap.ImportInv(ImportInvRequest request) {
            return base.Channel.ImportInv(request);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        publishInvResponse PublishServiceSoap.publishInv(publishInvRequest request) {
            return base.Channel.publishInv(request);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        UpdateCusResponse PublishServiceSoap.UpdateCus(UpdateCusRequest request) {
            return base.Channel.UpdateCus(request);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        setCusCertResponse PublishServiceSoap.setCusCert(setCusCertRequest request) {
            return base.Channel.setCusCert(request);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        ImportInvByPatternSerialResponse PublishServiceSoap.ImportInvByPatternSerial(ImportInvByPatternSerialRequest request) {
            return base.Channel.ImportInvByPatternSerial(request);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        publishInvFkeyResponse PublishServiceSoap.publishInvFkey(publishInvFkeyRequest request) {
            return base.Channel.publishInvFkey(request);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        deleteInvFkeyResponse PublishServiceSoap.deleteInvFkey(deleteInvFkeyRequest request) {
            return base.Channel.deleteInvFkey(request);
        }
    }
}
