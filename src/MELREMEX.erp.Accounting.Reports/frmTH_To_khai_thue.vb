Imports MELREMEX.Controls
Imports MELREMEX.Coms
Imports MELREMEX.Coms.Subs
Imports MELREMEX.erp.Kernel.Stores
Imports MELREMEX.erp.Reports
Imports MELREMEX.SQLDatabase


Public Class frmTH_To_khai_thue

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub BtnOK_Cancel1_btnClick() Handles BtnOK_Cancel1.btnOKClick
        Try
            Dim frr As New frmReport
            Dim mSql As String

            ' The queries below read #MELREMEX_VIEW_TH00, which the Finally block drops. It is
            ' built up to den_ngay only, so rows before tu_ngay remain available for opening
            ' balances.
            mSql = mdlAccounting.GenTH00(den_ngay.Value, madvcs.NText, "", "", "", "", "", "", "", Date.MinValue, False, Release.Value, "", "")
            ' This is appended to the same batch, so it runs right after the setup text from
            ' GenTH00.
            mSql &= PS_00_Trong_ky(tu_ngay.Value, den_ngay.Value, madvcs.NText)

            ' The report binds each query by the name given here, so these names must match the
            ' report's data sources.
            frr.SetSQLQuery(mSql, "Bang_can_doi_ps_tk_trong_ky", -1)

            mSql = PS_13_Trong_ky(tu_ngay.Value, den_ngay.Value, madvcs.NText)
            frr.SetSQLQuery(mSql, "Bang_can_doi_ps_thue_trong_ky", -1)

            mSql = Bang_tong_hop_so_du_tk(tu_ngay.Value, den_ngay.Value, madvcs.NText)
            frr.SetSQLQuery(mSql, "Bang_tong_hop_so_du_dau_cuoi", -1)

            frr.InitParamsControl(Me)
            frr.set_addParam("ReleaseInt", Release.ValueInt)
            frr.set_addParam("ReleaseText", Release.ValueText)
            frr.set_addParam("mau_thue", "01/GTKT")
            frr.Show(Me.Name)


        Catch ex As Exception
            LogDefect(ex, "")
        Finally
            ' This runs after success and failure alike, so the temp table is removed either way.
            sqlAdapter.sqlClientQuery("drop table #MELREMEX_VIEW_TH00", True, True)
        End Try
    End Sub


    ''' <summary>
    ''' This gives period turnover per debit/credit account pair. Between includes both tu_ngay and
    ''' den_ngay.
    ''' </summary>
    Private Shared Function PS_00_Trong_ky(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal madvcs_ As String) As String
        Dim mSql As String
        mSql = "select tk_no,tk_co,tien,tien_nt from #MELREMEX_VIEW_TH00 where " & _
                " (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        mSql = "select sum(tien) as tien, sum(tien_nt) as tien_nt, tk_no, tk_co  from (" + mSql + ") as a group by tk_no,tk_co"

        PS_00_Trong_ky = mSql
    End Function

    ''' <summary>
    ''' Tax rows come from ph1300 for vouchers dated in the period. Distinct keeps a voucher with
    ''' several view rows from being counted more than once. A non-numeric pt_thue is grouped under
    ''' 'X'.
    ''' </summary>
    Private Shared Function PS_13_Trong_ky(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal madvcs_ As String) As String
        Dim mSql As String
        mSql = "select a.tk_no, a.tk_co, a.tien_dt, a.tien_dt_nt, case when isnumeric(a.pt_thue) = 1 then a.pt_thue else 'X' end as pt_thue,a.tien,a.tien_nt from ph1300 a" & _
               " inner join (select distinct recid from #MELREMEX_VIEW_TH00 where (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')) b on a.recID = b.recID "
        mSql = "select sum(tien_dt) as tien_dt, sum(tien_dt_nt) as tien_dt_nt,sum(tien) as tien, sum(tien_nt) as tien_nt, tk_no, tk_co,pt_thue  from (" + mSql + ") as a group by tk_no,tk_co,pt_thue"
        PS_13_Trong_ky = mSql
    End Function

    ''' <summary>
    ''' Each pair row counts as debit turnover on tk_no and credit turnover on tk_co. For example,
    ''' 111/511 with tien 100 gives 111 ps_no 100 and 511 ps_co 100. The where on hach_toan drops
    ''' rows with no matching account, so the outer join acts as an inner join.
    ''' </summary>
    Private Shared Function CreateQ(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal madvcs_ As String) As String
        Dim mSql As String
        'Lay nhung chung tu phat sinh trong ky
        mSql = "select tk_no,tk_co,tien,tien_nt from #MELREMEX_VIEW_TH00 where" & _
                " (ngay_ct between '" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and '" & toDate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "')"
        'sum so tien theo tung tai khoan
        mSql = "select sum(tien) as tien, sum(tien_nt) as tien_nt, tk_no, tk_co  from (" + mSql + ") as a group by tk_no,tk_co"
        'Dua no vao 1 col la pat sinh no, co cung ben
        mSql = "select aa.tien as ps_no, 0.00 as ps_co,aa.tien_nt as ps_no_nt, 0.00 as ps_co_nt,tbldm_tk.ma_tk " & _
               " from (" + mSql + ") as aa left outer join tbldm_tk on aa.tk_no = tbldm_tk.ma_tk where tbldm_tk.hach_toan=1" & _
               " union all" & _
               " select 0.00 as ps_no, aaa.tien as ps_co, 0.00 as ps_no_nt, aaa.tien_nt as ps_co_nt,tbldm_tk.ma_tk" & _
               " from (" + mSql + ") as aaa left outer join tbldm_tk on aaa.tk_co = tbldm_tk.ma_tk where tbldm_tk.hach_toan=1"
        'su dung sum de gom nhung dau so phat sinh cung nam ben vao voi nhau theo ma tk
        mSql = "select c.ma_tk, sum(c.ps_no) as ps_no, sum(c.ps_co) as ps_co,sum(c.ps_no_nt) as ps_no_nt, sum(c.ps_co_nt) as ps_co_nt from (" + mSql + ") as c group by ma_tk"

        CreateQ = mSql
    End Function

    ''' <summary>
    ''' The opening balance is the net of all postings before Fromdate, put on the debit side if
    ''' positive and the credit side if negative. Period turnover is then added. For example,
    ''' du_no_dau 500, ps_no 200 and ps_co 900 give a net of -200, so du_co_cuoi is 200 and
    ''' du_no_cuoi is 0.
    ''' </summary>
    Shared Function Bang_tong_hop_so_du_tk(ByVal Fromdate_ As Date, ByVal toDate_ As Date, ByVal madvcs_ As String) As String
        Dim Q_no As String, Q_co As String, mSql As String
        'Tinh So du dau ky, lay tat ca cac chung tu phat sinh tu trong ngay nho hon ngay dau ky
        mSql = "select tk_no,tk_co, ma_kh, sum(tien) as tien,sum(tien_nt) as tien_nt from #MELREMEX_VIEW_TH00 where (ngay_ct <'" & Fromdate_.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "') group by tk_no,tk_co, ma_kh"
        'Loc ra so du no theo tung tai khoan, du no dua vao ps no 
        Q_no = "select tk_no as ma_tk, tien as ps_no,0.00 as ps_co, tien_nt as ps_no_nt,0.00 as ps_co_nt from (" + mSql + ") as a"
        'Loc ra so du co cua cac tai khoan, du co dua vao bang ps co
        Q_no = Q_no & " union all" & _
                " select tk_co as ma_tk, 0.00 as ps_no,tien as ps_co,0.00 as ps_no_nt,tien_nt as ps_co_nt from (" + mSql + ") as aa"
        'Neu du no> 0 thi du no nguoc lai du co
        Q_no = "select ma_tk, sum(ps_no-ps_co) as du,sum(ps_no_nt-ps_co_nt) as du_nt from (" + Q_no + ") as b group by ma_tk"
        'loc ra tat ca nhung so du tong hop, vi du nhu 131 k chi tiet theo ma khach hang
        Q_no = "select c.* from (" + Q_no + ") as c,tbldm_tk where (c.ma_tk=tbldm_tk.ma_tk) and (tbldm_tk.hach_toan=1)"

        'Tach du tu ps, no dua vao du no,du co dua vao du co
        Q_no = "select case when e.du>0 then e.du else 0 end as du_no_dau, case when e.du <0 then -e.du else 0 end as du_co_dau," & _
               "case when e.du_nt>0 then e.du_nt else 0 end as du_no_dau_nt, case when e.du_nt <0 then -e.du_nt else 0 end as du_co_dau_nt, e.ma_tk from (" + Q_no + ") as e"
        'Cong du dau voi ps no tru ps co

        Q_co = CreateQ(Fromdate_, toDate_, madvcs_)
        ' Accounts with no turnover are dropped here, but they still appear through the opening
        ' balance branch of the union.
        Q_co = "select d.* from (" + Q_co + ") as d where ((d.ps_no <>0) or (d.ps_co <>0))"
        'luu cac du vao cac col bang 0
        Q_co = "select f.ma_tk, f.ps_no, f.ps_co,f.ps_no_nt, f.ps_co_nt,0.00 as du_no_dau ,0.00 as du_co_dau,0.00 as du_no_dau_nt ,0.00 as du_co_dau_nt from (" + Q_co + ") as f" & _
               " union all" & _
               " select g.ma_tk, 0.00 as ps_no, 0.00 as ps_co,0.00 as ps_no_nt, 0.00 as ps_co_nt, g.du_no_dau, g.du_co_dau,g.du_no_dau_nt, g.du_co_dau_nt from (" + Q_no + ") as g "
        'Nhom du dau ky, PS cung tai khoan vao
        Q_co = "select h.ma_tk, sum(h.du_no_dau) as du_no_dau, sum(h.du_co_dau) as du_co_dau ,sum(h.du_no_dau_nt) as du_no_dau_nt, sum(h.du_co_dau_nt) as du_co_dau_nt, sum(h.ps_no) as ps_no, sum(h.ps_co) as ps_co,sum(h.ps_no_nt) as ps_no_nt, sum(h.ps_co_nt) as ps_co_nt from (" + Q_co + ") as h group by h.ma_tk"
        'So du cuoi
        Q_co = "select i.*, case when (i.du_no_dau+i.ps_no-i.ps_co-i.du_co_dau) >0 then (i.du_no_dau+i.ps_no-i.ps_co-i.du_co_dau) else 0 end as du_no_cuoi, case when (i.du_no_dau+i.ps_no-i.ps_co-i.du_co_dau) <0 then (i.du_co_dau+i.ps_co-i.ps_no-i.du_no_dau) else 0 end as du_co_cuoi, case when (i.du_no_dau_nt+i.ps_no_nt-i.ps_co_nt-i.du_co_dau_nt) >0 then (i.du_no_dau_nt+i.ps_no_nt-i.ps_co_nt-i.du_co_dau_nt) else 0 end as du_no_cuoi_nt, case when (i.du_no_dau_nt+i.ps_no_nt-i.ps_co_nt-i.du_co_dau_nt) <0 then (i.du_co_dau_nt+i.ps_co_nt-i.ps_no_nt-i.du_no_dau_nt) else 0 end as du_co_cuoi_nt from (" + Q_co + ") as i"

        Bang_tong_hop_so_du_tk = Q_co
    End Function
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:=Nothing, IsNullable:=false)> _
Partial Public Class Sections
    
    ''' <summary>
    ''' Serialises as repeated Section elements under the root Sections.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Section", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Section As SectionsSection()
    
    ''' <summary>
    ''' Written as an attribute, with "321" unless it is changed.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Version As String = "321"
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)> _
Partial Public Class SectionsSection
    
    ''' <summary>
    ''' Each Section holds repeated Cells elements, and each of those holds Cell elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Cells", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Cells As Cells()
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Dynamic As String = "1"
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public MaxRows As String = "0"
End Class

Public Class Cells

    <System.Xml.Serialization.XmlElementAttribute("Cell", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Cell As SectionsSectionCellsCell()
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)> _
Partial Public Class SectionsSectionCellsCell

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public CellID As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public CellID2 As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public FirstCell As String

    ''' <summary>
    ''' The Encode, Receive, Value and StatusID defaults are written unless a caller overrides them.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Encode As String = "1"

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Receive As String = "1"

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Value As String = String.Empty

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public StatusID As String = "0001"
End Class
