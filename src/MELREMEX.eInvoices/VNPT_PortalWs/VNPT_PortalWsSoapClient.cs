namespace MELREMEX.eInvoices.VNPT_PortalWs {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="VNPT_PortalWs.PortalServiceSoap")]
    public interface PortalServiceSoap {
        
        // CODEGEN: Generating message contract since the operation listInvByCus is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/listInvByCus", ReplyAction="*")]
        listInvByCusResponse listInvByCus(listInvByCusRequest request);
        
        // CODEGEN: Generating message contract since the operation SearchInv is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/SearchInv", ReplyAction="*")]
        SearchInvResponse SearchInv(SearchInvRequest request);
        
        // CODEGEN: Generating message contract since the operation getCatalogView is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getCatalogView", ReplyAction="*")]
        getCatalogViewResponse getCatalogView(getCatalogViewRequest request);
        
        // CODEGEN: Generating message contract since the operation getInvView is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getInvView", ReplyAction="*")]
        getInvViewResponse getInvView(getInvViewRequest request);
        
        // CODEGEN: Generating message contract since the operation getInvViewNoPay is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getInvViewNoPay", ReplyAction="*")]
        getInvViewNoPayResponse getInvViewNoPay(getInvViewNoPayRequest request);
        
        // CODEGEN: Generating message contract since the operation convertForStore is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/convertForStore", ReplyAction="*")]
        convertForStoreResponse convertForStore(convertForStoreRequest request);
        
        // CODEGEN: Generating message contract since the operation convertForVerify is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/convertForVerify", ReplyAction="*")]
        convertForVerifyResponse convertForVerify(convertForVerifyRequest request);
        
        // CODEGEN: Generating message contract since the operation downloadInv is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/downloadInv", ReplyAction="*")]
        downloadInvResponse downloadInv(downloadInvRequest request);
        
        // CODEGEN: Generating message contract since the operation downloadInvNoPay is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/downloadInvNoPay", ReplyAction="*")]
        downloadInvNoPayResponse downloadInvNoPay(downloadInvNoPayRequest request);
        
        // CODEGEN: Generating message contract since the operation downloadInvPDF is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/downloadInvPDF", ReplyAction="*")]
        downloadInvPDFResponse downloadInvPDF(downloadInvPDFRequest request);
        
        // CODEGEN: Generating message contract since the operation downloadInvPDFNoPay is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/downloadInvPDFNoPay", ReplyAction="*")]
        downloadInvPDFNoPayResponse downloadInvPDFNoPay(downloadInvPDFNoPayRequest request);
        
        // CODEGEN: Generating message contract since the operation listInvByCusFkey is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/listInvByCusFkey", ReplyAction="*")]
        listInvByCusFkeyResponse listInvByCusFkey(listInvByCusFkeyRequest request);
        
        // CODEGEN: Generating message contract since the operation listInvByCusFkeyVNP is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/listInvByCusFkeyVNP", ReplyAction="*")]
        listInvByCusFkeyVNPResponse listInvByCusFkeyVNP(listInvByCusFkeyVNPRequest request);
        
        // CODEGEN: Generating message contract since the operation getcatalogViewFkey is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getcatalogViewFkey", ReplyAction="*")]
        getcatalogViewFkeyResponse getcatalogViewFkey(getcatalogViewFkeyRequest request);
        
        // CODEGEN: Generating message contract since the operation downloadInvPDFFkey is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/downloadInvPDFFkey", ReplyAction="*")]
        downloadInvPDFFkeyResponse downloadInvPDFFkey(downloadInvPDFFkeyRequest request);
        
        // CODEGEN: Generating message contract since the operation downloadInvPDFFkeyNoPay is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/downloadInvPDFFkeyNoPay", ReplyAction="*")]
        downloadInvPDFFkeyNoPayResponse downloadInvPDFFkeyNoPay(downloadInvPDFFkeyNoPayRequest request);
        
        // CODEGEN: Generating message contract since the operation getInvViewFkeyByStaff is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getInvViewFkeyByStaff", ReplyAction="*")]
        getInvViewFkeyByStaffResponse getInvViewFkeyByStaff(getInvViewFkeyByStaffRequest request);
        
        // CODEGEN: Generating message contract since the operation getInvViewFkey is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getInvViewFkey", ReplyAction="*")]
        getInvViewFkeyResponse getInvViewFkey(getInvViewFkeyRequest request);
        
        // CODEGEN: Generating message contract since the operation getInvViewFkeyNoPay is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getInvViewFkeyNoPay", ReplyAction="*")]
        getInvViewFkeyNoPayResponse getInvViewFkeyNoPay(getInvViewFkeyNoPayRequest request);
        
        // CODEGEN: Generating message contract since the operation convertForStoreFkey is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/convertForStoreFkey", ReplyAction="*")]
        convertForStoreFkeyResponse convertForStoreFkey(convertForStoreFkeyRequest request);
        
        // CODEGEN: Generating message contract since the operation convertForVerifyFkey is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/convertForVerifyFkey", ReplyAction="*")]
        convertForVerifyFkeyResponse convertForVerifyFkey(convertForVerifyFkeyRequest request);
        
        // CODEGEN: Generating message contract since the operation downloadInvFkey is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/downloadInvFkey", ReplyAction="*")]
        downloadInvFkeyResponse downloadInvFkey(downloadInvFkeyRequest request);
        
        // CODEGEN: Generating message contract since the operation downloadInvFkeyNoPay is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/downloadInvFkeyNoPay", ReplyAction="*")]
        downloadInvFkeyNoPayResponse downloadInvFkeyNoPay(downloadInvFkeyNoPayRequest request);
        
        // CODEGEN: Generating message contract since the operation getDigest is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getDigest", ReplyAction="*")]
        getDigestResponse getDigest(getDigestRequest request);
        
        // CODEGEN: Generating message contract since the operation ConfirmSiganture is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/ConfirmSiganture", ReplyAction="*")]
        ConfirmSigantureResponse ConfirmSiganture(ConfirmSigantureRequest request);
        
        // CODEGEN: Generating message contract since the operation getCus is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getCus", ReplyAction="*")]
        getCusResponse getCus(getCusRequest request);
        
        // CODEGEN: Generating message contract since the operation getStaff is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/getStaff", ReplyAction="*")]
        getStaffResponse getStaff(getStaffRequest request);
        
        // CODEGEN: Generating message contract since the operation listInvFromNoToNo is neither RPC nor document wrapped.
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/listInvFromNoToNo", ReplyAction="*")]
        listInvFromNoToNoResponse listInvFromNoToNo(listInvFromNoToNoRequest request);
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class PortalServiceSoapClient : System.ServiceModel.ClientBase<PortalServiceSoap>, PortalServiceSoap {
        
        public PortalServiceSoapClient() {
        }
        
        public PortalServiceSoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public PortalServiceSoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public PortalServiceSoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public PortalServiceSoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        listInvByCusResponse PortalServiceSoap.listInvByCus(listInvByCusRequest request) {
            return base.Channel.listInvByCus(request);
        }
        
        public string listInvByCus(string cusCode, string fromDate, string toDate, string userName, string userPass) {
            listInvByCusRequest inValue = new listInvByCusRequest();
            inValue.Body = new listInvByCusRequestBody();
            inValue.Body.cusCode = cusCode;
            inValue.Body.fromDate = fromDate;
            inValue.Body.toDate = toDate;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            listInvByCusResponse retVal = ((PortalServiceSoap)(this)).listInvByCus(inValue);
            return retVal.Body.listInvByCusResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        SearchInvResponse PortalServiceSoap.SearchInv(SearchInvRequest request) {
            return base.Channel.SearchInv(request);
        }
        
        public string SearchInv(string cusCode, string pattern, string serial, string fromDate, string toDate, string invNumber, System.Nullable<int> invStatus, System.Nullable<int> page, System.Nullable<int> cussignStatus, System.Nullable<int> payment, string userName, string userPass) {
            SearchInvRequest inValue = new SearchInvRequest();
            inValue.Body = new SearchInvRequestBody();
            inValue.Body.cusCode = cusCode;
            inValue.Body.pattern = pattern;
            inValue.Body.serial = serial;
            inValue.Body.fromDate = fromDate;
            inValue.Body.toDate = toDate;
            inValue.Body.invNumber = invNumber;
            inValue.Body.invStatus = invStatus;
            inValue.Body.page = page;
            inValue.Body.cussignStatus = cussignStatus;
            inValue.Body.payment = payment;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            SearchInvResponse retVal = ((PortalServiceSoap)(this)).SearchInv(inValue);
            return retVal.Body.SearchInvResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getCatalogViewResponse PortalServiceSoap.getCatalogView(getCatalogViewRequest request) {
            return base.Channel.getCatalogView(request);
        }
        
        public string getCatalogView(string invToken, string userName, string userPass) {
            getCatalogViewRequest inValue = new getCatalogViewRequest();
            inValue.Body = new getCatalogViewRequestBody();
            inValue.Body.invToken = invToken;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getCatalogViewResponse retVal = ((PortalServiceSoap)(this)).getCatalogView(inValue);
            return retVal.Body.getCatalogViewResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getInvViewResponse PortalServiceSoap.getInvView(getInvViewRequest request) {
            return base.Channel.getInvView(request);
        }
        
        public string getInvView(string invToken, string userName, string userPass) {
            getInvViewRequest inValue = new getInvViewRequest();
            inValue.Body = new getInvViewRequestBody();
            inValue.Body.invToken = invToken;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getInvViewResponse retVal = ((PortalServiceSoap)(this)).getInvView(inValue);
            return retVal.Body.getInvViewResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getInvViewNoPayResponse PortalServiceSoap.getInvViewNoPay(getInvViewNoPayRequest request) {
            return base.Channel.getInvViewNoPay(request);
        }
        
        public string getInvViewNoPay(string invToken, string userName, string userPass) {
            getInvViewNoPayRequest inValue = new getInvViewNoPayRequest();
            inValue.Body = new getInvViewNoPayRequestBody();
            inValue.Body.invToken = invToken;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getInvViewNoPayResponse retVal = ((PortalServiceSoap)(this)).getInvViewNoPay(inValue);
            return retVal.Body.getInvViewNoPayResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        convertForStoreResponse PortalServiceSoap.convertForStore(convertForStoreRequest request) {
            return base.Channel.convertForStore(request);
        }
        
        public string convertForStore(string invToken, string userName, string userPass) {
            convertForStoreRequest inValue = new convertForStoreRequest();
            inValue.Body = new convertForStoreRequestBody();
            inValue.Body.invToken = invToken;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            convertForStoreResponse retVal = ((PortalServiceSoap)(this)).convertForStore(inValue);
            return retVal.Body.convertForStoreResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        convertForVerifyResponse PortalServiceSoap.convertForVerify(convertForVerifyRequest request) {
            return base.Channel.convertForVerify(request);
        }
        
        public string convertForVerify(string invToken, string userName, string userPass) {
            convertForVerifyRequest inValue = new convertForVerifyRequest();
            inValue.Body = new convertForVerifyRequestBody();
            inValue.Body.invToken = invToken;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            convertForVerifyResponse retVal = ((PortalServiceSoap)(this)).convertForVerify(inValue);
            return retVal.Body.convertForVerifyResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        downloadInvResponse PortalServiceSoap.downloadInv(downloadInvRequest request) {
            return base.Channel.downloadInv(request);
        }
        
        public string downloadInv(string invToken, string userName, string userPass) {
            downloadInvRequest inValue = new downloadInvRequest();
            inValue.Body = new downloadInvRequestBody();
            inValue.Body.invToken = invToken;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            downloadInvResponse retVal = ((PortalServiceSoap)(this)).downloadInv(inValue);
            return retVal.Body.downloadInvResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        downloadInvNoPayResponse PortalServiceSoap.downloadInvNoPay(downloadInvNoPayRequest request) {
            return base.Channel.downloadInvNoPay(request);
        }
        
        public string downloadInvNoPay(string invToken, string userName, string userPass) {
            downloadInvNoPayRequest inValue = new downloadInvNoPayRequest();
            inValue.Body = new downloadInvNoPayRequestBody();
            inValue.Body.invToken = invToken;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            downloadInvNoPayResponse retVal = ((PortalServiceSoap)(this)).downloadInvNoPay(inValue);
            return retVal.Body.downloadInvNoPayResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        downloadInvPDFResponse PortalServiceSoap.downloadInvPDF(downloadInvPDFRequest request) {
            return base.Channel.downloadInvPDF(request);
        }
        
        public string downloadInvPDF(string token, string userName, string userPass) {
            downloadInvPDFRequest inValue = new downloadInvPDFRequest();
            inValue.Body = new downloadInvPDFRequestBody();
            inValue.Body.token = token;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            downloadInvPDFResponse retVal = ((PortalServiceSoap)(this)).downloadInvPDF(inValue);
            return retVal.Body.downloadInvPDFResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        downloadInvPDFNoPayResponse PortalServiceSoap.downloadInvPDFNoPay(downloadInvPDFNoPayRequest request) {
            return base.Channel.downloadInvPDFNoPay(request);
        }
        
        public string downloadInvPDFNoPay(string token, string userName, string userPass) {
            downloadInvPDFNoPayRequest inValue = new downloadInvPDFNoPayRequest();
            inValue.Body = new downloadInvPDFNoPayRequestBody();
            inValue.Body.token = token;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            downloadInvPDFNoPayResponse retVal = ((PortalServiceSoap)(this)).downloadInvPDFNoPay(inValue);
            return retVal.Body.downloadInvPDFNoPayResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        listInvByCusFkeyResponse PortalServiceSoap.listInvByCusFkey(listInvByCusFkeyRequest request) {
            return base.Channel.listInvByCusFkey(request);
        }
        
        public string listInvByCusFkey(string key, string fromDate, string toDate, string userName, string userPass) {
            listInvByCusFkeyRequest inValue = new listInvByCusFkeyRequest();
            inValue.Body = new listInvByCusFkeyRequestBody();
            inValue.Body.key = key;
            inValue.Body.fromDate = fromDate;
            inValue.Body.toDate = toDate;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            listInvByCusFkeyResponse retVal = ((PortalServiceSoap)(this)).listInvByCusFkey(inValue);
            return retVal.Body.listInvByCusFkeyResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        listInvByCusFkeyVNPResponse PortalServiceSoap.listInvByCusFkeyVNP(listInvByCusFkeyVNPRequest request) {
            return base.Channel.listInvByCusFkeyVNP(request);
        }
        
        public string listInvByCusFkeyVNP(string key, string fromDate, string toDate, string userName, string userPass) {
            listInvByCusFkeyVNPRequest inValue = new listInvByCusFkeyVNPRequest();
            inValue.Body = new listInvByCusFkeyVNPRequestBody();
            inValue.Body.key = key;
            inValue.Body.fromDate = fromDate;
            inValue.Body.toDate = toDate;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            listInvByCusFkeyVNPResponse retVal = ((PortalServiceSoap)(this)).listInvByCusFkeyVNP(inValue);
            return retVal.Body.listInvByCusFkeyVNPResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getcatalogViewFkeyResponse PortalServiceSoap.getcatalogViewFkey(getcatalogViewFkeyRequest request) {
            return base.Channel.getcatalogViewFkey(request);
        }
        
        public string getcatalogViewFkey(string fkey, string userName, string userPass) {
            getcatalogViewFkeyRequest inValue = new getcatalogViewFkeyRequest();
            inValue.Body = new getcatalogViewFkeyRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getcatalogViewFkeyResponse retVal = ((PortalServiceSoap)(this)).getcatalogViewFkey(inValue);
            return retVal.Body.getcatalogViewFkeyResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        downloadInvPDFFkeyResponse PortalServiceSoap.downloadInvPDFFkey(downloadInvPDFFkeyRequest request) {
            return base.Channel.downloadInvPDFFkey(request);
        }
        
        public string downloadInvPDFFkey(string fkey, string userName, string userPass) {
            downloadInvPDFFkeyRequest inValue = new downloadInvPDFFkeyRequest();
            inValue.Body = new downloadInvPDFFkeyRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            downloadInvPDFFkeyResponse retVal = ((PortalServiceSoap)(this)).downloadInvPDFFkey(inValue);
            return retVal.Body.downloadInvPDFFkeyResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        downloadInvPDFFkeyNoPayResponse PortalServiceSoap.downloadInvPDFFkeyNoPay(downloadInvPDFFkeyNoPayRequest request) {
            return base.Channel.downloadInvPDFFkeyNoPay(request);
        }
        
        public string downloadInvPDFFkeyNoPay(string fkey, string userName, string userPass) {
            downloadInvPDFFkeyNoPayRequest inValue = new downloadInvPDFFkeyNoPayRequest();
            inValue.Body = new downloadInvPDFFkeyNoPayRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            downloadInvPDFFkeyNoPayResponse retVal = ((PortalServiceSoap)(this)).downloadInvPDFFkeyNoPay(inValue);
            return retVal.Body.downloadInvPDFFkeyNoPayResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getInvViewFkeyByStaffResponse PortalServiceSoap.getInvViewFkeyByStaff(getInvViewFkeyByStaffRequest request) {
            return base.Channel.getInvViewFkeyByStaff(request);
        }
        
        public string getInvViewFkeyByStaff(string fkey, string userName, string userPass) {
            getInvViewFkeyByStaffRequest inValue = new getInvViewFkeyByStaffRequest();
            inValue.Body = new getInvViewFkeyByStaffRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getInvViewFkeyByStaffResponse retVal = ((PortalServiceSoap)(this)).getInvViewFkeyByStaff(inValue);
            return retVal.Body.getInvViewFkeyByStaffResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getInvViewFkeyResponse PortalServiceSoap.getInvViewFkey(getInvViewFkeyRequest request) {
            return base.Channel.getInvViewFkey(request);
        }
        
        public string getInvViewFkey(string fkey, string userName, string userPass) {
            getInvViewFkeyRequest inValue = new getInvViewFkeyRequest();
            inValue.Body = new getInvViewFkeyRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getInvViewFkeyResponse retVal = ((PortalServiceSoap)(this)).getInvViewFkey(inValue);
            return retVal.Body.getInvViewFkeyResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getInvViewFkeyNoPayResponse PortalServiceSoap.getInvViewFkeyNoPay(getInvViewFkeyNoPayRequest request) {
            return base.Channel.getInvViewFkeyNoPay(request);
        }
        
        public string getInvViewFkeyNoPay(string fkey, string userName, string userPass) {
            getInvViewFkeyNoPayRequest inValue = new getInvViewFkeyNoPayRequest();
            inValue.Body = new getInvViewFkeyNoPayRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getInvViewFkeyNoPayResponse retVal = ((PortalServiceSoap)(this)).getInvViewFkeyNoPay(inValue);
            return retVal.Body.getInvViewFkeyNoPayResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        convertForStoreFkeyResponse PortalServiceSoap.convertForStoreFkey(convertForStoreFkeyRequest request) {
            return base.Channel.convertForStoreFkey(request);
        }
        
        public string convertForStoreFkey(string fkey, string userName, string userPass) {
            convertForStoreFkeyRequest inValue = new convertForStoreFkeyRequest();
            inValue.Body = new convertForStoreFkeyRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            convertForStoreFkeyResponse retVal = ((PortalServiceSoap)(this)).convertForStoreFkey(inValue);
            return retVal.Body.convertForStoreFkeyResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        convertForVerifyFkeyResponse PortalServiceSoap.convertForVerifyFkey(convertForVerifyFkeyRequest request) {
            return base.Channel.convertForVerifyFkey(request);
        }
        
        public string convertForVerifyFkey(string fkey, string userName, string userPass) {
            convertForVerifyFkeyRequest inValue = new convertForVerifyFkeyRequest();
            inValue.Body = new convertForVerifyFkeyRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            convertForVerifyFkeyResponse retVal = ((PortalServiceSoap)(this)).convertForVerifyFkey(inValue);
            return retVal.Body.convertForVerifyFkeyResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        downloadInvFkeyResponse PortalServiceSoap.downloadInvFkey(downloadInvFkeyRequest request) {
            return base.Channel.downloadInvFkey(request);
        }
        
        public string downloadInvFkey(string fkey, string userName, string userPass) {
            downloadInvFkeyRequest inValue = new downloadInvFkeyRequest();
            inValue.Body = new downloadInvFkeyRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            downloadInvFkeyResponse retVal = ((PortalServiceSoap)(this)).downloadInvFkey(inValue);
            return retVal.Body.downloadInvFkeyResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        downloadInvFkeyNoPayResponse PortalServiceSoap.downloadInvFkeyNoPay(downloadInvFkeyNoPayRequest request) {
            return base.Channel.downloadInvFkeyNoPay(request);
        }
        
        public string downloadInvFkeyNoPay(string fkey, string userName, string userPass) {
            downloadInvFkeyNoPayRequest inValue = new downloadInvFkeyNoPayRequest();
            inValue.Body = new downloadInvFkeyNoPayRequestBody();
            inValue.Body.fkey = fkey;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            downloadInvFkeyNoPayResponse retVal = ((PortalServiceSoap)(this)).downloadInvFkeyNoPay(inValue);
            return retVal.Body.downloadInvFkeyNoPayResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getDigestResponse PortalServiceSoap.getDigest(getDigestRequest request) {
            return base.Channel.getDigest(request);
        }
        
        public string getDigest(string cusCode, string invToken, string userName, string userPass) {
            getDigestRequest inValue = new getDigestRequest();
            inValue.Body = new getDigestRequestBody();
            inValue.Body.cusCode = cusCode;
            inValue.Body.invToken = invToken;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getDigestResponse retVal = ((PortalServiceSoap)(this)).getDigest(inValue);
            return retVal.Body.getDigestResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        ConfirmSigantureResponse PortalServiceSoap.ConfirmSiganture(ConfirmSigantureRequest request) {
            return base.Channel.ConfirmSiganture(request);
        }
        
        public string ConfirmSiganture(string signValue, string invToken, string userName, string userPass) {
            ConfirmSigantureRequest inValue = new ConfirmSigantureRequest();
            inValue.Body = new ConfirmSigantureRequestBody();
            inValue.Body.signValue = signValue;
            inValue.Body.invToken = invToken;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            ConfirmSigantureResponse retVal = ((PortalServiceSoap)(this)).ConfirmSiganture(inValue);
            return retVal.Body.ConfirmSigantureResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getCusResponse PortalServiceSoap.getCus(getCusRequest request) {
            return base.Channel.getCus(request);
        }
        
        public string getCus(string cusCode, string userName, string userPass) {
            getCusRequest inValue = new getCusRequest();
            inValue.Body = new getCusRequestBody();
            inValue.Body.cusCode = cusCode;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getCusResponse retVal = ((PortalServiceSoap)(this)).getCus(inValue);
            return retVal.Body.getCusResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        getStaffResponse PortalServiceSoap.getStaff(getStaffRequest request) {
            return base.Channel.getStaff(request);
        }
        
        public string getStaff(string accountName, string userName, string userPass) {
            getStaffRequest inValue = new getStaffRequest();
            inValue.Body = new getStaffRequestBody();
            inValue.Body.accountName = accountName;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            getStaffResponse retVal = ((PortalServiceSoap)(this)).getStaff(inValue);
            return retVal.Body.getStaffResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        listInvFromNoToNoResponse PortalServiceSoap.listInvFromNoToNo(listInvFromNoToNoRequest request) {
            return base.Channel.listInvFromNoToNo(request);
        }
        
        public string listInvFromNoToNo(string invFromNo, string invToNo, string invPattern, string invSerial, string userName, string userPass) {
            listInvFromNoToNoRequest inValue = new listInvFromNoToNoRequest();
            inValue.Body = new listInvFromNoToNoRequestBody();
            inValue.Body.invFromNo = invFromNo;
            inValue.Body.invToNo = invToNo;
            inValue.Body.invPattern = invPattern;
            inValue.Body.invSerial = invSerial;
            inValue.Body.userName = userName;
            inValue.Body.userPass = userPass;
            listInvFromNoToNoResponse retVal = ((PortalServiceSoap)(this)).listInvFromNoToNo(inValue);
            return retVal.Body.listInvFromNoToNoResult;
        }
    }
}
