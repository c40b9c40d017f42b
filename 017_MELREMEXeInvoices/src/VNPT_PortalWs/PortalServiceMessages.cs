// Message contracts of the VNPT portal service (PortalServiceSoap): request and response of each operation its client calls.
namespace MELREMEX.eInvoices.VNPT_PortalWs {
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listInvByCusRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listInvByCus", Namespace="http://tempuri.org/", Order=0)]
        public listInvByCusRequestBody Body;
        
        public listInvByCusRequest() {
        }
        
        public listInvByCusRequest(listInvByCusRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class listInvByCusRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string cusCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string fromDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string toDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string userPass;
        
        public listInvByCusRequestBody() {
        }
        
        public listInvByCusRequestBody(string cusCode, string fromDate, string toDate, string userName, string userPass) {
            this.cusCode = cusCode;
            this.fromDate = fromDate;
            this.toDate = toDate;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listInvByCusResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listInvByCusResponse", Namespace="http://tempuri.org/", Order=0)]
        public listInvByCusResponseBody Body;
        
        public listInvByCusResponse() {
        }
        
        public listInvByCusResponse(listInvByCusResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class listInvByCusResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string listInvByCusResult;
        
        public listInvByCusResponseBody() {
        }
        
        public listInvByCusResponseBody(string listInvByCusResult) {
            this.listInvByCusResult = listInvByCusResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class SearchInvRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SearchInv", Namespace="http://tempuri.org/", Order=0)]
        public SearchInvRequestBody Body;
        
        public SearchInvRequest() {
        }
        
        public SearchInvRequest(SearchInvRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class SearchInvRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string cusCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string pattern;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string serial;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string fromDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string toDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string invNumber;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public System.Nullable<int> invStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public System.Nullable<int> page;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public System.Nullable<int> cussignStatus;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public System.Nullable<int> payment;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string userPass;
        
        public SearchInvRequestBody() {
        }
        
        public SearchInvRequestBody(string cusCode, string pattern, string serial, string fromDate, string toDate, string invNumber, System.Nullable<int> invStatus, System.Nullable<int> page, System.Nullable<int> cussignStatus, System.Nullable<int> payment, string userName, string userPass) {
            this.cusCode = cusCode;
            this.pattern = pattern;
            this.serial = serial;
            this.fromDate = fromDate;
            this.toDate = toDate;
            this.invNumber = invNumber;
            this.invStatus = invStatus;
            this.page = page;
            this.cussignStatus = cussignStatus;
            this.payment = payment;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class SearchInvResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="SearchInvResponse", Namespace="http://tempuri.org/", Order=0)]
        public SearchInvResponseBody Body;
        
        public SearchInvResponse() {
        }
        
        public SearchInvResponse(SearchInvResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class SearchInvResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string SearchInvResult;
        
        public SearchInvResponseBody() {
        }
        
        public SearchInvResponseBody(string SearchInvResult) {
            this.SearchInvResult = SearchInvResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCatalogViewRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getCatalogView", Namespace="http://tempuri.org/", Order=0)]
        public getCatalogViewRequestBody Body;
        
        public getCatalogViewRequest() {
        }
        
        public getCatalogViewRequest(getCatalogViewRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getCatalogViewRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string invToken;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public getCatalogViewRequestBody() {
        }
        
        public getCatalogViewRequestBody(string invToken, string userName, string userPass) {
            this.invToken = invToken;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCatalogViewResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getCatalogViewResponse", Namespace="http://tempuri.org/", Order=0)]
        public getCatalogViewResponseBody Body;
        
        public getCatalogViewResponse() {
        }
        
        public getCatalogViewResponse(getCatalogViewResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getCatalogViewResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getCatalogViewResult;
        
        public getCatalogViewResponseBody() {
        }
        
        public getCatalogViewResponseBody(string getCatalogViewResult) {
            this.getCatalogViewResult = getCatalogViewResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvView", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewRequestBody Body;
        
        public getInvViewRequest() {
        }
        
        public getInvViewRequest(getInvViewRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string invToken;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public getInvViewRequestBody() {
        }
        
        public getInvViewRequestBody(string invToken, string userName, string userPass) {
            this.invToken = invToken;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvViewResponse", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewResponseBody Body;
        
        public getInvViewResponse() {
        }
        
        public getInvViewResponse(getInvViewResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getInvViewResult;
        
        public getInvViewResponseBody() {
        }
        
        public getInvViewResponseBody(string getInvViewResult) {
            this.getInvViewResult = getInvViewResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewNoPayRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvViewNoPay", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewNoPayRequestBody Body;
        
        public getInvViewNoPayRequest() {
        }
        
        public getInvViewNoPayRequest(getInvViewNoPayRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewNoPayRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string invToken;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public getInvViewNoPayRequestBody() {
        }
        
        public getInvViewNoPayRequestBody(string invToken, string userName, string userPass) {
            this.invToken = invToken;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewNoPayResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvViewNoPayResponse", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewNoPayResponseBody Body;
        
        public getInvViewNoPayResponse() {
        }
        
        public getInvViewNoPayResponse(getInvViewNoPayResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewNoPayResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getInvViewNoPayResult;
        
        public getInvViewNoPayResponseBody() {
        }
        
        public getInvViewNoPayResponseBody(string getInvViewNoPayResult) {
            this.getInvViewNoPayResult = getInvViewNoPayResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class convertForStoreRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="convertForStore", Namespace="http://tempuri.org/", Order=0)]
        public convertForStoreRequestBody Body;
        
        public convertForStoreRequest() {
        }
        
        public convertForStoreRequest(convertForStoreRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class convertForStoreRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string invToken;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public convertForStoreRequestBody() {
        }
        
        public convertForStoreRequestBody(string invToken, string userName, string userPass) {
            this.invToken = invToken;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class convertForStoreResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="convertForStoreResponse", Namespace="http://tempuri.org/", Order=0)]
        public convertForStoreResponseBody Body;
        
        public convertForStoreResponse() {
        }
        
        public convertForStoreResponse(convertForStoreResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class convertForStoreResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string convertForStoreResult;
        
        public convertForStoreResponseBody() {
        }
        
        public convertForStoreResponseBody(string convertForStoreResult) {
            this.convertForStoreResult = convertForStoreResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class convertForVerifyRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="convertForVerify", Namespace="http://tempuri.org/", Order=0)]
        public convertForVerifyRequestBody Body;
        
        public convertForVerifyRequest() {
        }
        
        public convertForVerifyRequest(convertForVerifyRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class convertForVerifyRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string invToken;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public convertForVerifyRequestBody() {
        }
        
        public convertForVerifyRequestBody(string invToken, string userName, string userPass) {
            this.invToken = invToken;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class convertForVerifyResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="convertForVerifyResponse", Namespace="http://tempuri.org/", Order=0)]
        public convertForVerifyResponseBody Body;
        
        public convertForVerifyResponse() {
        }
        
        public convertForVerifyResponse(convertForVerifyResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class convertForVerifyResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string convertForVerifyResult;
        
        public convertForVerifyResponseBody() {
        }
        
        public convertForVerifyResponseBody(string convertForVerifyResult) {
            this.convertForVerifyResult = convertForVerifyResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInv", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvRequestBody Body;
        
        public downloadInvRequest() {
        }
        
        public downloadInvRequest(downloadInvRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string invToken;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public downloadInvRequestBody() {
        }
        
        public downloadInvRequestBody(string invToken, string userName, string userPass) {
            this.invToken = invToken;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvResponse", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvResponseBody Body;
        
        public downloadInvResponse() {
        }
        
        public downloadInvResponse(downloadInvResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string downloadInvResult;
        
        public downloadInvResponseBody() {
        }
        
        public downloadInvResponseBody(string downloadInvResult) {
            this.downloadInvResult = downloadInvResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvNoPayRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvNoPay", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvNoPayRequestBody Body;
        
        public downloadInvNoPayRequest() {
        }
        
        public downloadInvNoPayRequest(downloadInvNoPayRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvNoPayRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string invToken;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public downloadInvNoPayRequestBody() {
        }
        
        public downloadInvNoPayRequestBody(string invToken, string userName, string userPass) {
            this.invToken = invToken;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvNoPayResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvNoPayResponse", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvNoPayResponseBody Body;
        
        public downloadInvNoPayResponse() {
        }
        
        public downloadInvNoPayResponse(downloadInvNoPayResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvNoPayResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string downloadInvNoPayResult;
        
        public downloadInvNoPayResponseBody() {
        }
        
        public downloadInvNoPayResponseBody(string downloadInvNoPayResult) {
            this.downloadInvNoPayResult = downloadInvNoPayResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvPDFRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvPDF", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvPDFRequestBody Body;
        
        public downloadInvPDFRequest() {
        }
        
        public downloadInvPDFRequest(downloadInvPDFRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvPDFRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string token;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public downloadInvPDFRequestBody() {
        }
        
        public downloadInvPDFRequestBody(string token, string userName, string userPass) {
            this.token = token;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvPDFResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvPDFResponse", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvPDFResponseBody Body;
        
        public downloadInvPDFResponse() {
        }
        
        public downloadInvPDFResponse(downloadInvPDFResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvPDFResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string downloadInvPDFResult;
        
        public downloadInvPDFResponseBody() {
        }
        
        public downloadInvPDFResponseBody(string downloadInvPDFResult) {
            this.downloadInvPDFResult = downloadInvPDFResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvPDFNoPayRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvPDFNoPay", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvPDFNoPayRequestBody Body;
        
        public downloadInvPDFNoPayRequest() {
        }
        
        public downloadInvPDFNoPayRequest(downloadInvPDFNoPayRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvPDFNoPayRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string token;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public downloadInvPDFNoPayRequestBody() {
        }
        
        public downloadInvPDFNoPayRequestBody(string token, string userName, string userPass) {
            this.token = token;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvPDFNoPayResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvPDFNoPayResponse", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvPDFNoPayResponseBody Body;
        
        public downloadInvPDFNoPayResponse() {
        }
        
        public downloadInvPDFNoPayResponse(downloadInvPDFNoPayResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvPDFNoPayResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string downloadInvPDFNoPayResult;
        
        public downloadInvPDFNoPayResponseBody() {
        }
        
        public downloadInvPDFNoPayResponseBody(string downloadInvPDFNoPayResult) {
            this.downloadInvPDFNoPayResult = downloadInvPDFNoPayResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listInvByCusFkeyRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listInvByCusFkey", Namespace="http://tempuri.org/", Order=0)]
        public listInvByCusFkeyRequestBody Body;
        
        public listInvByCusFkeyRequest() {
        }
        
        public listInvByCusFkeyRequest(listInvByCusFkeyRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class listInvByCusFkeyRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string key;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string fromDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string toDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string userPass;
        
        public listInvByCusFkeyRequestBody() {
        }
        
        public listInvByCusFkeyRequestBody(string key, string fromDate, string toDate, string userName, string userPass) {
            this.key = key;
            this.fromDate = fromDate;
            this.toDate = toDate;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listInvByCusFkeyResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listInvByCusFkeyResponse", Namespace="http://tempuri.org/", Order=0)]
        public listInvByCusFkeyResponseBody Body;
        
        public listInvByCusFkeyResponse() {
        }
        
        public listInvByCusFkeyResponse(listInvByCusFkeyResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class listInvByCusFkeyResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string listInvByCusFkeyResult;
        
        public listInvByCusFkeyResponseBody() {
        }
        
        public listInvByCusFkeyResponseBody(string listInvByCusFkeyResult) {
            this.listInvByCusFkeyResult = listInvByCusFkeyResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listInvByCusFkeyVNPRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listInvByCusFkeyVNP", Namespace="http://tempuri.org/", Order=0)]
        public listInvByCusFkeyVNPRequestBody Body;
        
        public listInvByCusFkeyVNPRequest() {
        }
        
        public listInvByCusFkeyVNPRequest(listInvByCusFkeyVNPRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class listInvByCusFkeyVNPRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string key;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string fromDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string toDate;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string userPass;
        
        public listInvByCusFkeyVNPRequestBody() {
        }
        
        public listInvByCusFkeyVNPRequestBody(string key, string fromDate, string toDate, string userName, string userPass) {
            this.key = key;
            this.fromDate = fromDate;
            this.toDate = toDate;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listInvByCusFkeyVNPResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listInvByCusFkeyVNPResponse", Namespace="http://tempuri.org/", Order=0)]
        public listInvByCusFkeyVNPResponseBody Body;
        
        public listInvByCusFkeyVNPResponse() {
        }
        
        public listInvByCusFkeyVNPResponse(listInvByCusFkeyVNPResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class listInvByCusFkeyVNPResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string listInvByCusFkeyVNPResult;
        
        public listInvByCusFkeyVNPResponseBody() {
        }
        
        public listInvByCusFkeyVNPResponseBody(string listInvByCusFkeyVNPResult) {
            this.listInvByCusFkeyVNPResult = listInvByCusFkeyVNPResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getcatalogViewFkeyRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getcatalogViewFkey", Namespace="http://tempuri.org/", Order=0)]
        public getcatalogViewFkeyRequestBody Body;
        
        public getcatalogViewFkeyRequest() {
        }
        
        public getcatalogViewFkeyRequest(getcatalogViewFkeyRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getcatalogViewFkeyRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public getcatalogViewFkeyRequestBody() {
        }
        
        public getcatalogViewFkeyRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getcatalogViewFkeyResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getcatalogViewFkeyResponse", Namespace="http://tempuri.org/", Order=0)]
        public getcatalogViewFkeyResponseBody Body;
        
        public getcatalogViewFkeyResponse() {
        }
        
        public getcatalogViewFkeyResponse(getcatalogViewFkeyResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getcatalogViewFkeyResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getcatalogViewFkeyResult;
        
        public getcatalogViewFkeyResponseBody() {
        }
        
        public getcatalogViewFkeyResponseBody(string getcatalogViewFkeyResult) {
            this.getcatalogViewFkeyResult = getcatalogViewFkeyResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvPDFFkeyRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvPDFFkey", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvPDFFkeyRequestBody Body;
        
        public downloadInvPDFFkeyRequest() {
        }
        
        public downloadInvPDFFkeyRequest(downloadInvPDFFkeyRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvPDFFkeyRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public downloadInvPDFFkeyRequestBody() {
        }
        
        public downloadInvPDFFkeyRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvPDFFkeyResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvPDFFkeyResponse", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvPDFFkeyResponseBody Body;
        
        public downloadInvPDFFkeyResponse() {
        }
        
        public downloadInvPDFFkeyResponse(downloadInvPDFFkeyResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvPDFFkeyResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string downloadInvPDFFkeyResult;
        
        public downloadInvPDFFkeyResponseBody() {
        }
        
        public downloadInvPDFFkeyResponseBody(string downloadInvPDFFkeyResult) {
            this.downloadInvPDFFkeyResult = downloadInvPDFFkeyResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvPDFFkeyNoPayRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvPDFFkeyNoPay", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvPDFFkeyNoPayRequestBody Body;
        
        public downloadInvPDFFkeyNoPayRequest() {
        }
        
        public downloadInvPDFFkeyNoPayRequest(downloadInvPDFFkeyNoPayRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvPDFFkeyNoPayRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public downloadInvPDFFkeyNoPayRequestBody() {
        }
        
        public downloadInvPDFFkeyNoPayRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvPDFFkeyNoPayResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvPDFFkeyNoPayResponse", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvPDFFkeyNoPayResponseBody Body;
        
        public downloadInvPDFFkeyNoPayResponse() {
        }
        
        public downloadInvPDFFkeyNoPayResponse(downloadInvPDFFkeyNoPayResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvPDFFkeyNoPayResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string downloadInvPDFFkeyNoPayResult;
        
        public downloadInvPDFFkeyNoPayResponseBody() {
        }
        
        public downloadInvPDFFkeyNoPayResponseBody(string downloadInvPDFFkeyNoPayResult) {
            this.downloadInvPDFFkeyNoPayResult = downloadInvPDFFkeyNoPayResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewFkeyByStaffRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvViewFkeyByStaff", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewFkeyByStaffRequestBody Body;
        
        public getInvViewFkeyByStaffRequest() {
        }
        
        public getInvViewFkeyByStaffRequest(getInvViewFkeyByStaffRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewFkeyByStaffRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public getInvViewFkeyByStaffRequestBody() {
        }
        
        public getInvViewFkeyByStaffRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewFkeyByStaffResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvViewFkeyByStaffResponse", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewFkeyByStaffResponseBody Body;
        
        public getInvViewFkeyByStaffResponse() {
        }
        
        public getInvViewFkeyByStaffResponse(getInvViewFkeyByStaffResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewFkeyByStaffResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getInvViewFkeyByStaffResult;
        
        public getInvViewFkeyByStaffResponseBody() {
        }
        
        public getInvViewFkeyByStaffResponseBody(string getInvViewFkeyByStaffResult) {
            this.getInvViewFkeyByStaffResult = getInvViewFkeyByStaffResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewFkeyRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvViewFkey", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewFkeyRequestBody Body;
        
        public getInvViewFkeyRequest() {
        }
        
        public getInvViewFkeyRequest(getInvViewFkeyRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewFkeyRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public getInvViewFkeyRequestBody() {
        }
        
        public getInvViewFkeyRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewFkeyResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvViewFkeyResponse", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewFkeyResponseBody Body;
        
        public getInvViewFkeyResponse() {
        }
        
        public getInvViewFkeyResponse(getInvViewFkeyResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewFkeyResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getInvViewFkeyResult;
        
        public getInvViewFkeyResponseBody() {
        }
        
        public getInvViewFkeyResponseBody(string getInvViewFkeyResult) {
            this.getInvViewFkeyResult = getInvViewFkeyResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewFkeyNoPayRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvViewFkeyNoPay", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewFkeyNoPayRequestBody Body;
        
        public getInvViewFkeyNoPayRequest() {
        }
        
        public getInvViewFkeyNoPayRequest(getInvViewFkeyNoPayRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewFkeyNoPayRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public getInvViewFkeyNoPayRequestBody() {
        }
        
        public getInvViewFkeyNoPayRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getInvViewFkeyNoPayResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getInvViewFkeyNoPayResponse", Namespace="http://tempuri.org/", Order=0)]
        public getInvViewFkeyNoPayResponseBody Body;
        
        public getInvViewFkeyNoPayResponse() {
        }
        
        public getInvViewFkeyNoPayResponse(getInvViewFkeyNoPayResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getInvViewFkeyNoPayResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getInvViewFkeyNoPayResult;
        
        public getInvViewFkeyNoPayResponseBody() {
        }
        
        public getInvViewFkeyNoPayResponseBody(string getInvViewFkeyNoPayResult) {
            this.getInvViewFkeyNoPayResult = getInvViewFkeyNoPayResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class convertForStoreFkeyRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="convertForStoreFkey", Namespace="http://tempuri.org/", Order=0)]
        public convertForStoreFkeyRequestBody Body;
        
        public convertForStoreFkeyRequest() {
        }
        
        public convertForStoreFkeyRequest(convertForStoreFkeyRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class convertForStoreFkeyRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public convertForStoreFkeyRequestBody() {
        }
        
        public convertForStoreFkeyRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class convertForStoreFkeyResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="convertForStoreFkeyResponse", Namespace="http://tempuri.org/", Order=0)]
        public convertForStoreFkeyResponseBody Body;
        
        public convertForStoreFkeyResponse() {
        }
        
        public convertForStoreFkeyResponse(convertForStoreFkeyResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class convertForStoreFkeyResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string convertForStoreFkeyResult;
        
        public convertForStoreFkeyResponseBody() {
        }
        
        public convertForStoreFkeyResponseBody(string convertForStoreFkeyResult) {
            this.convertForStoreFkeyResult = convertForStoreFkeyResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class convertForVerifyFkeyRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="convertForVerifyFkey", Namespace="http://tempuri.org/", Order=0)]
        public convertForVerifyFkeyRequestBody Body;
        
        public convertForVerifyFkeyRequest() {
        }
        
        public convertForVerifyFkeyRequest(convertForVerifyFkeyRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class convertForVerifyFkeyRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public convertForVerifyFkeyRequestBody() {
        }
        
        public convertForVerifyFkeyRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class convertForVerifyFkeyResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="convertForVerifyFkeyResponse", Namespace="http://tempuri.org/", Order=0)]
        public convertForVerifyFkeyResponseBody Body;
        
        public convertForVerifyFkeyResponse() {
        }
        
        public convertForVerifyFkeyResponse(convertForVerifyFkeyResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class convertForVerifyFkeyResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string convertForVerifyFkeyResult;
        
        public convertForVerifyFkeyResponseBody() {
        }
        
        public convertForVerifyFkeyResponseBody(string convertForVerifyFkeyResult) {
            this.convertForVerifyFkeyResult = convertForVerifyFkeyResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvFkeyRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvFkey", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvFkeyRequestBody Body;
        
        public downloadInvFkeyRequest() {
        }
        
        public downloadInvFkeyRequest(downloadInvFkeyRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvFkeyRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public downloadInvFkeyRequestBody() {
        }
        
        public downloadInvFkeyRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvFkeyResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvFkeyResponse", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvFkeyResponseBody Body;
        
        public downloadInvFkeyResponse() {
        }
        
        public downloadInvFkeyResponse(downloadInvFkeyResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvFkeyResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string downloadInvFkeyResult;
        
        public downloadInvFkeyResponseBody() {
        }
        
        public downloadInvFkeyResponseBody(string downloadInvFkeyResult) {
            this.downloadInvFkeyResult = downloadInvFkeyResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvFkeyNoPayRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvFkeyNoPay", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvFkeyNoPayRequestBody Body;
        
        public downloadInvFkeyNoPayRequest() {
        }
        
        public downloadInvFkeyNoPayRequest(downloadInvFkeyNoPayRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvFkeyNoPayRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string fkey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public downloadInvFkeyNoPayRequestBody() {
        }
        
        public downloadInvFkeyNoPayRequestBody(string fkey, string userName, string userPass) {
            this.fkey = fkey;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class downloadInvFkeyNoPayResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="downloadInvFkeyNoPayResponse", Namespace="http://tempuri.org/", Order=0)]
        public downloadInvFkeyNoPayResponseBody Body;
        
        public downloadInvFkeyNoPayResponse() {
        }
        
        public downloadInvFkeyNoPayResponse(downloadInvFkeyNoPayResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class downloadInvFkeyNoPayResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string downloadInvFkeyNoPayResult;
        
        public downloadInvFkeyNoPayResponseBody() {
        }
        
        public downloadInvFkeyNoPayResponseBody(string downloadInvFkeyNoPayResult) {
            this.downloadInvFkeyNoPayResult = downloadInvFkeyNoPayResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getDigestRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getDigest", Namespace="http://tempuri.org/", Order=0)]
        public getDigestRequestBody Body;
        
        public getDigestRequest() {
        }
        
        public getDigestRequest(getDigestRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getDigestRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string cusCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string invToken;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string userPass;
        
        public getDigestRequestBody() {
        }
        
        public getDigestRequestBody(string cusCode, string invToken, string userName, string userPass) {
            this.cusCode = cusCode;
            this.invToken = invToken;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getDigestResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getDigestResponse", Namespace="http://tempuri.org/", Order=0)]
        public getDigestResponseBody Body;
        
        public getDigestResponse() {
        }
        
        public getDigestResponse(getDigestResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getDigestResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getDigestResult;
        
        public getDigestResponseBody() {
        }
        
        public getDigestResponseBody(string getDigestResult) {
            this.getDigestResult = getDigestResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class ConfirmSigantureRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ConfirmSiganture", Namespace="http://tempuri.org/", Order=0)]
        public ConfirmSigantureRequestBody Body;
        
        public ConfirmSigantureRequest() {
        }
        
        public ConfirmSigantureRequest(ConfirmSigantureRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class ConfirmSigantureRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string signValue;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string invToken;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string userPass;
        
        public ConfirmSigantureRequestBody() {
        }
        
        public ConfirmSigantureRequestBody(string signValue, string invToken, string userName, string userPass) {
            this.signValue = signValue;
            this.invToken = invToken;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class ConfirmSigantureResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="ConfirmSigantureResponse", Namespace="http://tempuri.org/", Order=0)]
        public ConfirmSigantureResponseBody Body;
        
        public ConfirmSigantureResponse() {
        }
        
        public ConfirmSigantureResponse(ConfirmSigantureResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class ConfirmSigantureResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string ConfirmSigantureResult;
        
        public ConfirmSigantureResponseBody() {
        }
        
        public ConfirmSigantureResponseBody(string ConfirmSigantureResult) {
            this.ConfirmSigantureResult = ConfirmSigantureResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCusRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getCus", Namespace="http://tempuri.org/", Order=0)]
        public getCusRequestBody Body;
        
        public getCusRequest() {
        }
        
        public getCusRequest(getCusRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getCusRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string cusCode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public getCusRequestBody() {
        }
        
        public getCusRequestBody(string cusCode, string userName, string userPass) {
            this.cusCode = cusCode;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getCusResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getCusResponse", Namespace="http://tempuri.org/", Order=0)]
        public getCusResponseBody Body;
        
        public getCusResponse() {
        }
        
        public getCusResponse(getCusResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getCusResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getCusResult;
        
        public getCusResponseBody() {
        }
        
        public getCusResponseBody(string getCusResult) {
            this.getCusResult = getCusResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getStaffRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getStaff", Namespace="http://tempuri.org/", Order=0)]
        public getStaffRequestBody Body;
        
        public getStaffRequest() {
        }
        
        public getStaffRequest(getStaffRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getStaffRequestBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string accountName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string userName;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string userPass;
        
        public getStaffRequestBody() {
        }
        
        public getStaffRequestBody(string accountName, string userName, string userPass) {
            this.accountName = accountName;
            this.userName = userName;
            this.userPass = userPass;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class getStaffResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="getStaffResponse", Namespace="http://tempuri.org/", Order=0)]
        public getStaffResponseBody Body;
        
        public getStaffResponse() {
        }
        
        public getStaffResponse(getStaffResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class getStaffResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string getStaffResult;
        
        public getStaffResponseBody() {
        }
        
        public getStaffResponseBody(string getStaffResult) {
            this.getStaffResult = getStaffResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listInvFromNoToNoRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listInvFromNoToNo", Namespace="http://tempuri.org/", Order=0)]
        public listInvFromNoToNoRequestBody Body;
        
        public listInvFromNoToNoRequest() {
        }
        
        public listInvFromNoToNoRequest(listInvFromNoToNoRequestBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class listInvFromNoToNoResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="listInvFromNoToNoResponse", Namespace="http://tempuri.org/", Order=0)]
        public listInvFromNoToNoResponseBody Body;
        
        public listInvFromNoToNoResponse() {
        }
        
        public listInvFromNoToNoResponse(listInvFromNoToNoResponseBody Body) {
            this.Body = Body;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://tempuri.org/")]
    public class listInvFromNoToNoResponseBody : object {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string listInvFromNoToNoResult;
        
        public listInvFromNoToNoResponseBody() {
        }
        
        public listInvFromNoToNoResponseBody(string listInvFromNoToNoResult) {
            this.listInvFromNoToNoResult = listInvFromNoToNoResult;
        }
    }
}
