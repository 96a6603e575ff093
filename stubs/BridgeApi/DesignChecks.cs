// Stand-in for the analysis program's bridge API objects: the design checks of the nine codes.
// Each keeps its values in the model under its own interface name, so a value that reaches the
// wrong check shows there.
using System.Linq;
using BelvoTec;

namespace BridgeApi
{
    public class DesignCheck : HostObject
    {
        readonly string N;
        public DesignCheck() { N = GetType().GetInterfaces().Single().Name; }
        bool Known(string request, string demand = null) =>
            M.Requests.TryGetValue(request, out var r) && (demand == null || r.Demands.Exists(d => d.Name == demand));

        public int GetCapacityParam(string RequestName, int Item, ref double Value) => Read(M.Capacity, (N, RequestName, Item), ref Value);
        public int SetCapacityParam(string RequestName, int Item, double Value)
        {
            if (!Known(RequestName)) return 1;
            M.Capacity[(N, RequestName, Item)] = Value;
            return 0;
        }
        public int GetCapacityParamString(string RequestName, int Item, ref string Value) => Read(M.CapacityText, (N, RequestName, Item), ref Value);
        public int SetCapacityParamString(string RequestName, int Item, string Value)
        {
            if (!Known(RequestName)) return 1;
            M.CapacityText[(N, RequestName, Item)] = Value;
            return 0;
        }
        public int GetDemandParam(string RequestName, string DemandName, int Item, ref double Value) => Read(M.DemandValues, (N, RequestName, DemandName, Item), ref Value);
        public int SetDemandParam(string RequestName, string DemandName, int Item, double Value)
        {
            if (!Known(RequestName, DemandName)) return 1;
            M.DemandValues[(N, RequestName, DemandName, Item)] = Value;
            return 0;
        }
    }

    public class BDRS_AA_L_07_CBoxFlex : DesignCheck, cBDRS_AA_L_07_CBoxFlex { }
    public class BDRS_AA_L_07_CBoxFlexRt : HostObject, cBDRS_AA_L_07_CBoxFlexRt { }
    public class BDRS_AA_L_07_CBoxMinBarRt : HostObject, cBDRS_AA_L_07_CBoxMinBarRt { }
    public class BDRS_AA_L_07_CBoxPrin : DesignCheck, cBDRS_AA_L_07_CBoxPrin { }
    public class BDRS_AA_L_07_CBoxShear : DesignCheck, cBDRS_AA_L_07_CBoxShear { }
    public class BDRS_AA_L_07_CBoxShearRt : DesignCheck, cBDRS_AA_L_07_CBoxShearRt { }
    public class BDRS_AA_L_07_CBoxStress : DesignCheck, cBDRS_AA_L_07_CBoxStress { }
    public class BDRS_AA_L_07_CBoxTendon : DesignCheck, cBDRS_AA_L_07_CBoxTendon { }
    public class BDRS_AA_L_07_CBox2Flex : DesignCheck, cBDRS_AA_L_07_CBox2Flex { }
    public class BDRS_AA_L_07_CBox2FlexRt : HostObject, cBDRS_AA_L_07_CBox2FlexRt { }
    public class BDRS_AA_L_07_CBox2MinBarRt : HostObject, cBDRS_AA_L_07_CBox2MinBarRt { }
    public class BDRS_AA_L_07_CBox2Shear : DesignCheck, cBDRS_AA_L_07_CBox2Shear { }
    public class BDRS_AA_L_07_CBox2ShearRt : HostObject, cBDRS_AA_L_07_CBox2ShearRt { }
    public class BDRS_AA_L_07_CBox2Stress : DesignCheck, cBDRS_AA_L_07_CBox2Stress { }
    public class BDRS_AA_L_07_CTBeamFlex : DesignCheck, cBDRS_AA_L_07_CTBeamFlex { }
    public class BDRS_AA_L_07_CTBeamShear : DesignCheck, cBDRS_AA_L_07_CTBeamShear { }
    public class BDRS_AA_L_07_CTBeamStress : DesignCheck, cBDRS_AA_L_07_CTBeamStress { }
    public class BDRS_AA_L_07_CTBeamFlexRt : DesignCheck, cBDRS_AA_L_07_CTBeamFlexRt { }
    public class BDRS_AA_L_07_CTBeamMinBarRt : DesignCheck, cBDRS_AA_L_07_CTBeamMinBarRt { }
    public class BDRS_AA_L_07_CTBeamShearRt : DesignCheck, cBDRS_AA_L_07_CTBeamShearRt { }
    public class BDRS_AA_L_07_CTBeamServiceRt : DesignCheck, cBDRS_AA_L_07_CTBeamServiceRt { }
    public class BDRS_AA_L_07_PCCompFlex : DesignCheck, cBDRS_AA_L_07_PCCompFlex { }
    public class BDRS_AA_L_07_PCCFlexRt : DesignCheck, cBDRS_AA_L_07_PCCFlexRt { }
    public class BDRS_AA_L_07_PCCMinBarRt : DesignCheck, cBDRS_AA_L_07_PCCMinBarRt { }
    public class BDRS_AA_L_07_PCCompShear : DesignCheck, cBDRS_AA_L_07_PCCompShear { }
    public class BDRS_AA_L_07_PCCompPrincipal : DesignCheck, cBDRS_AA_L_07_PCCompPrincipal { }
    public class BDRS_AA_L_07_PCCShearRt : DesignCheck, cBDRS_AA_L_07_PCCShearRt { }
    public class BDRS_AA_L_07_PCCompStress : DesignCheck, cBDRS_AA_L_07_PCCompStress { }
    public class BDRS_AA_L_07_SICompConstr : DesignCheck, cBDRS_AA_L_07_SICompConstr { }
    public class BDRS_AA_L_07_SICompConstNS : DesignCheck, cBDRS_AA_L_07_SICompConstNS { }
    public class BDRS_AA_L_07_SICompServ : DesignCheck, cBDRS_AA_L_07_SICompServ { }
    public class BDRS_AA_L_07_SICompFatig : DesignCheck, cBDRS_AA_L_07_SICompFatig { }
    public class BDRS_AA_L_07_SICompServRt : DesignCheck, cBDRS_AA_L_07_SICompServRt { }
    public class BDRS_AA_L_07_SICompStr : DesignCheck, cBDRS_AA_L_07_SICompStr { }
    public class BDRS_AA_L_07_SICompStrRt : DesignCheck, cBDRS_AA_L_07_SICompStrRt { }
    public class BDRS_AA_L_07_SINCompServRt : DesignCheck, cBDRS_AA_L_07_SINCompServRt { }
    public class BDRS_AA_L_07_SINCompStrRt : DesignCheck, cBDRS_AA_L_07_SINCompStrRt { }
    public class BDRS_AA_L_07_SUCompConstr : DesignCheck, cBDRS_AA_L_07_SUCompConstr { }
    public class BDRS_AA_L_07_SUCompConstNS : DesignCheck, cBDRS_AA_L_07_SUCompConstNS { }
    public class BDRS_AA_L_07_SUCompServ : DesignCheck, cBDRS_AA_L_07_SUCompServ { }
    public class BDRS_AA_L_07_SUCompStr : DesignCheck, cBDRS_AA_L_07_SUCompStr { }
    public class BDRS_AA_L_07_SUCompFatig : DesignCheck, cBDRS_AA_L_07_SUCompFatig { }
    public class BDRS_AA_L_07_CSlabStress : DesignCheck, cBDRS_AA_L_07_CSlabStress { }
    public class BDRS_AA_L_07_CSlabShear : DesignCheck, cBDRS_AA_L_07_CSlabShear { }
    public class BDRS_AA_L_07_CSlabFlex : DesignCheck, cBDRS_AA_L_07_CSlabFlex { }
    public class BDRS_AA_L_07_SUCompStrRt : DesignCheck, cBDRS_AA_L_07_SUCompStrRt { }
    public class BDRS_AA_L_07_SUCompServRt : DesignCheck, cBDRS_AA_L_07_SUCompServRt { }
    public class BDRS_AA_L_07_CBoxServiceRt : HostObject, cBDRS_AA_L_07_CBoxServiceRt { }
    public class BDRS_AA_L_07_CBox2ServiceRt : HostObject, cBDRS_AA_L_07_CBox2ServiceRt { }
    public class BDRS_AA_L_07_PCCServiceRt : DesignCheck, cBDRS_AA_L_07_PCCServiceRt { }
    public class BDRS_AA_L_07_CSlabServiceRt : DesignCheck, cBDRS_AA_L_07_CSlabServiceRt { }
    public class BDRS_CANCSAS606_CBoxFlex : DesignCheck, cBDRS_CANCSAS606_CBoxFlex { }
    public class BDRS_CANCSAS606_CBoxShr : DesignCheck, cBDRS_CANCSAS606_CBoxShr { }
    public class BDRS_CANCSAS606_CBoxStr : DesignCheck, cBDRS_CANCSAS606_CBoxStr { }
    public class BDRS_CANCSAS606_CBox2Flex : DesignCheck, cBDRS_CANCSAS606_CBox2Flex { }
    public class BDRS_CANCSAS606_CBox2Shr : DesignCheck, cBDRS_CANCSAS606_CBox2Shr { }
    public class BDRS_CANCSAS606_CBox2Str : DesignCheck, cBDRS_CANCSAS606_CBox2Str { }
    public class BDRS_CANCSAS606_PCCompFlex : DesignCheck, cBDRS_CANCSAS606_PCCompFlex { }
    public class BDRS_CANCSAS606_PCCompShr : DesignCheck, cBDRS_CANCSAS606_PCCompShr { }
    public class BDRS_CANCSAS606_PCCompStr : DesignCheck, cBDRS_CANCSAS606_PCCompStr { }
    public class BDRS_CSAS606_SICompCnstr : DesignCheck, cBDRS_CSAS606_SICompCnstr { }
    public class BDRS_CSAS606_SICompCnstNS : DesignCheck, cBDRS_CSAS606_SICompCnstNS { }
    public class BDRS_CSAS606_SICompServ : DesignCheck, cBDRS_CSAS606_SICompServ { }
    public class BDRS_CSAS606_SICompStr : DesignCheck, cBDRS_CSAS606_SICompStr { }
    public class BDRS_CANCSA_S6_06_SteelUCompConstructibility : DesignCheck, cBDRS_CANCSA_S6_06_SteelUCompConstructibility { }
    public class BDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd : DesignCheck, cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd { }
    public class BDRS_CANCSA_S6_06_SteelUCompService : DesignCheck, cBDRS_CANCSA_S6_06_SteelUCompService { }
    public class BDRS_CANCSA_S6_06_SteelUCompStrength : DesignCheck, cBDRS_CANCSA_S6_06_SteelUCompStrength { }
    public class BDRS_CANCSAS606_CBoxFlexRating : DesignCheck, cBDRS_CANCSAS606_CBoxFlexRating { }
    public class BDRS_CANCSAS606_CBoxShrRating : DesignCheck, cBDRS_CANCSAS606_CBoxShrRating { }
    public class BDRS_CANCSAS606_CBox2FlexRating : DesignCheck, cBDRS_CANCSAS606_CBox2FlexRating { }
    public class BDRS_CANCSAS606_CBox2ShrRating : DesignCheck, cBDRS_CANCSAS606_CBox2ShrRating { }
    public class BDRS_CANCSAS606_PCCompFlexRating : DesignCheck, cBDRS_CANCSAS606_PCCompFlexRating { }
    public class BDRS_CANCSAS606_PCCompShrRating : DesignCheck, cBDRS_CANCSAS606_PCCompShrRating { }
    public class BDRS_CSAS606_SICompServRating : DesignCheck, cBDRS_CSAS606_SICompServRating { }
    public class BDRS_CSAS606_SICompStrRating : DesignCheck, cBDRS_CSAS606_SICompStrRating { }
    public class BDRS_CANCSA_S6_06_SteelUCompServiceRating : DesignCheck, cBDRS_CANCSA_S6_06_SteelUCompServiceRating { }
    public class BDRS_CANCSA_S6_06_SteelUCompStrengthRating : DesignCheck, cBDRS_CANCSA_S6_06_SteelUCompStrengthRating { }
    public class BDRS_EUROCODE_CBoxFlex : DesignCheck, cBDRS_EUROCODE_CBoxFlex { }
    public class BDRS_EUROCODE_CBoxShr : DesignCheck, cBDRS_EUROCODE_CBoxShr { }
    public class BDRS_EUROCODE_CBoxStr : DesignCheck, cBDRS_EUROCODE_CBoxStr { }
    public class BDRS_EUROCODE_CBoxCrack : DesignCheck, cBDRS_EUROCODE_CBoxCrack { }
    public class BDRS_EUROCODE_CBox2Flex : DesignCheck, cBDRS_EUROCODE_CBox2Flex { }
    public class BDRS_EUROCODE_CBox2Shr : DesignCheck, cBDRS_EUROCODE_CBox2Shr { }
    public class BDRS_EUROCODE_CBox2Str : DesignCheck, cBDRS_EUROCODE_CBox2Str { }
    public class BDRS_EUROCODE_CBox2Crack : DesignCheck, cBDRS_EUROCODE_CBox2Crack { }
    public class BDRS_EUROCODE_PCCompFlex : DesignCheck, cBDRS_EUROCODE_PCCompFlex { }
    public class BDRS_EUROCODE_PCCompShr : DesignCheck, cBDRS_EUROCODE_PCCompShr { }
    public class BDRS_EUROCODE_PCCompStr : DesignCheck, cBDRS_EUROCODE_PCCompStr { }
    public class BDRS_EUROCODE_PCCompCrack : DesignCheck, cBDRS_EUROCODE_PCCompCrack { }
    public class BDRS_EUROCODE_SICmpCnstr : DesignCheck, cBDRS_EUROCODE_SICmpCnstr { }
    public class BDRS_EUROCODE_SICmpCnstNS : DesignCheck, cBDRS_EUROCODE_SICmpCnstNS { }
    public class BDRS_EUROCODE_SICompSrvRb : DesignCheck, cBDRS_EUROCODE_SICompSrvRb { }
    public class BDRS_EUROCODE_SICompServ : DesignCheck, cBDRS_EUROCODE_SICompServ { }
    public class BDRS_EUROCODE_SICompUlt : DesignCheck, cBDRS_EUROCODE_SICompUlt { }
    public class BDRS_EUROCODE_SteelUCompConstructibility : DesignCheck, cBDRS_EUROCODE_SteelUCompConstructibility { }
    public class BDRS_EUROCODE_SteelUCompConstructibilityNonStgd : DesignCheck, cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd { }
    public class BDRS_EUROCODE_SteelUCompServiceRebar : DesignCheck, cBDRS_EUROCODE_SteelUCompServiceRebar { }
    public class BDRS_EUROCODE_SteelUCompService : DesignCheck, cBDRS_EUROCODE_SteelUCompService { }
    public class BDRS_EUROCODE_SteelUCompUltimate : DesignCheck, cBDRS_EUROCODE_SteelUCompUltimate { }
    public class BDRS_EUROCODE_ConTBeamFlex : DesignCheck, cBDRS_EUROCODE_ConTBeamFlex { }
    public class BDRS_EUROCODE_ConTBeamShr : DesignCheck, cBDRS_EUROCODE_ConTBeamShr { }
    public class BDRS_EUROCODE_ConTBeamStr : DesignCheck, cBDRS_EUROCODE_ConTBeamStr { }
    public class BDRS_EUROCODE_ConTBeamCrack : DesignCheck, cBDRS_EUROCODE_ConTBeamCrack { }
    public class BDRS_EUROCODE_ConcSlabFlex : DesignCheck, cBDRS_EUROCODE_ConcSlabFlex { }
    public class BDRS_EUROCODE_ConcSlabShr : DesignCheck, cBDRS_EUROCODE_ConcSlabShr { }
    public class BDRS_EUROCODE_ConcSlabStr : DesignCheck, cBDRS_EUROCODE_ConcSlabStr { }
    public class BDRS_EUROCODE_ConcSlabCrack : DesignCheck, cBDRS_EUROCODE_ConcSlabCrack { }
    public class BDRS_EUROCODE_ConcSolidFlex : DesignCheck, cBDRS_EUROCODE_ConcSolidFlex { }
    public class BDRS_EUROCODE_ConcSolidShr : DesignCheck, cBDRS_EUROCODE_ConcSolidShr { }
    public class BDRS_EUROCODE_ConcSolidStr : DesignCheck, cBDRS_EUROCODE_ConcSolidStr { }
    public class BDRS_EUROCODE_ConcSolidCrack : DesignCheck, cBDRS_EUROCODE_ConcSolidCrack { }
    public class BDRS_IRC2011_CBoxFlex : DesignCheck, cBDRS_IRC2011_CBoxFlex { }
    public class BDRS_IRC2011_CBoxShr : DesignCheck, cBDRS_IRC2011_CBoxShr { }
    public class BDRS_IRC2011_CBoxStr : DesignCheck, cBDRS_IRC2011_CBoxStr { }
    public class BDRS_IRC2011_CBox2Flex : DesignCheck, cBDRS_IRC2011_CBox2Flex { }
    public class BDRS_IRC2011_CBox2Shr : DesignCheck, cBDRS_IRC2011_CBox2Shr { }
    public class BDRS_IRC2011_CBox2Str : DesignCheck, cBDRS_IRC2011_CBox2Str { }
    public class BDRS_IRC2011_PCCompFlex : DesignCheck, cBDRS_IRC2011_PCCompFlex { }
    public class BDRS_IRC2011_PCCompShr : DesignCheck, cBDRS_IRC2011_PCCompShr { }
    public class BDRS_IRC2011_PCCompStr : DesignCheck, cBDRS_IRC2011_PCCompStr { }
    public class BDRS_IRC2010_SteelICompConstructibility : DesignCheck, cBDRS_IRC2010_SteelICompConstructibility { }
    public class BDRS_IRC2010_SteelICompConstructibilityNonStgd : DesignCheck, cBDRS_IRC2010_SteelICompConstructibilityNonStgd { }
    public class BDRS_IRC2010_SteelICompRebar : DesignCheck, cBDRS_IRC2010_SteelICompRebar { }
    public class BDRS_IRC2010_SteelICompService : DesignCheck, cBDRS_IRC2010_SteelICompService { }
    public class BDRS_IRC2010_SteelICompStrength : DesignCheck, cBDRS_IRC2010_SteelICompStrength { }
    public class BDRS_IRC2010_SteelUCompConstructibility : DesignCheck, cBDRS_IRC2010_SteelUCompConstructibility { }
    public class BDRS_IRC2010_SteelUCompConstructibilityNonStgd : DesignCheck, cBDRS_IRC2010_SteelUCompConstructibilityNonStgd { }
    public class BDRS_IRC2010_SteelUCompRebar : DesignCheck, cBDRS_IRC2010_SteelUCompRebar { }
    public class BDRS_IRC2010_SteelUCompService : DesignCheck, cBDRS_IRC2010_SteelUCompService { }
    public class BDRS_IRC2010_SteelUCompStrength : DesignCheck, cBDRS_IRC2010_SteelUCompStrength { }
    public class BDRS_IRC2011_ConcSlabFlex : DesignCheck, cBDRS_IRC2011_ConcSlabFlex { }
    public class BDRS_IRC2011_ConcSlabShr : DesignCheck, cBDRS_IRC2011_ConcSlabShr { }
    public class BDRS_IRC2011_ConcSlabStr : DesignCheck, cBDRS_IRC2011_ConcSlabStr { }
    public class BDRS_IRC2011_ConcTBeamFlex : DesignCheck, cBDRS_IRC2011_ConcTBeamFlex { }
    public class BDRS_IRC2011_ConcTBeamShr : DesignCheck, cBDRS_IRC2011_ConcTBeamShr { }
    public class BDRS_IRC2011_ConcTBeamStr : DesignCheck, cBDRS_IRC2011_ConcTBeamStr { }
    public class BDRS_CJ_D62_04_CBoxCrkPrin : DesignCheck, cBDRS_CJ_D62_04_CBoxCrkPrin { }
    public class BDRS_CJ_D62_04_CBoxCrkWth : DesignCheck, cBDRS_CJ_D62_04_CBoxCrkWth { }
    public class BDRS_CJ_D62_04_CBoxFlex : DesignCheck, cBDRS_CJ_D62_04_CBoxFlex { }
    public class BDRS_CJ_D62_04_CBoxPrin : DesignCheck, cBDRS_CJ_D62_04_CBoxPrin { }
    public class BDRS_CJ_D62_04_CBoxShear : DesignCheck, cBDRS_CJ_D62_04_CBoxShear { }
    public class BDRS_CJ_D62_04_CBoxTdnStr : DesignCheck, cBDRS_CJ_D62_04_CBoxTdnStr { }
    public class BDRS_CJ_D62_04_CBoxCrkStr : DesignCheck, cBDRS_CJ_D62_04_CBoxCrkStr { }
    public class BDRS_CJ_D62_04_CBoxStress : DesignCheck, cBDRS_CJ_D62_04_CBoxStress { }
    public class BDRS_RussianSNiP_CBoxFlexure : DesignCheck, cBDRS_RussianSNiP_CBoxFlexure { }
    public class BDRS_RussianSNiP_CBoxShear : DesignCheck, cBDRS_RussianSNiP_CBoxShear { }
    public class BDRS_RussianSNiP_CBoxStress : DesignCheck, cBDRS_RussianSNiP_CBoxStress { }
    public class BDRS_RussianSNiP_CBox2Flexure : DesignCheck, cBDRS_RussianSNiP_CBox2Flexure { }
    public class BDRS_RussianSNiP_CBox2Shear : DesignCheck, cBDRS_RussianSNiP_CBox2Shear { }
    public class BDRS_RussianSNiP_CBox2Stress : DesignCheck, cBDRS_RussianSNiP_CBox2Stress { }
    public class BDRS_RussianSNiP_PCCompFlexure : DesignCheck, cBDRS_RussianSNiP_PCCompFlexure { }
    public class BDRS_RussianSNiP_PCCompShear : DesignCheck, cBDRS_RussianSNiP_PCCompShear { }
    public class BDRS_RussianSNiP_PCCompStress : DesignCheck, cBDRS_RussianSNiP_PCCompStress { }
    public class BDRS_BS5400_PCCompFlex : DesignCheck, cBDRS_BS5400_PCCompFlex { }
    public class BDRS_BS5400_PCCompShr : DesignCheck, cBDRS_BS5400_PCCompShr { }
    public class BDRS_BS5400_PCCompStr : DesignCheck, cBDRS_BS5400_PCCompStr { }
    public class BDRS_BS5400_SICompCnstr : DesignCheck, cBDRS_BS5400_SICompCnstr { }
    public class BDRS_BS5400_SICompCnstNS : DesignCheck, cBDRS_BS5400_SICompCnstNS { }
    public class BDRS_BS5400_SICompServ : DesignCheck, cBDRS_BS5400_SICompServ { }
    public class BDRS_BS5400_SICompStr : DesignCheck, cBDRS_BS5400_SICompStr { }
    public class BDRS_NZTA_BM_PCSuperTFlex : DesignCheck, cBDRS_NZTA_BM_PCSuperTFlex { }
    public class BDRS_NZTA_BM_PCSuperTShear : DesignCheck, cBDRS_NZTA_BM_PCSuperTShear { }
    public class BDRS_NZTA_BM_PCSuperTStress : DesignCheck, cBDRS_NZTA_BM_PCSuperTStress { }
}
