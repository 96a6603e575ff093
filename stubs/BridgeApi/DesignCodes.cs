// Stand-in for the analysis program's bridge API objects: the nine design codes. Each keeps its
// check type and live-load values in the model under its own interface name, and builds each of
// its check objects once.
using BelvoTec;

namespace BridgeApi
{
    public class DesignCode : HostObject
    {
        readonly string N;
        public DesignCode(BridgeModel m, string name) : base(m) { N = name; }

        public int GetCheckType(string RequestName, ref int CheckType)
        {
            if (!M.CheckTypes.TryGetValue((N, RequestName), out var v)) return 1;
            CheckType = v;
            return 0;
        }
        public int SetCheckType(string RequestName, int CheckType)
        {
            if (!M.Requests.ContainsKey(RequestName)) return 1;
            M.CheckTypes[(N, RequestName)] = CheckType;
            return 0;
        }
        public int GetLiveLoadDistrib(string RequestName, int Item, ref double Value)
        {
            if (!M.LiveLoad.TryGetValue((N, RequestName, Item), out var v)) return 1;
            Value = v;
            return 0;
        }
        public int SetLiveLoadDistrib(string RequestName, int Item, double Value)
        {
            if (!M.Requests.ContainsKey(RequestName)) return 1;
            M.LiveLoad[(N, RequestName, Item)] = Value;
            return 0;
        }
    }

    public class BDRS_AASHTO_LRFD_2007 : DesignCode, cBDRS_AASHTO_LRFD_2007
    {
        public BDRS_AASHTO_LRFD_2007(BridgeModel m) : base(m, nameof(cBDRS_AASHTO_LRFD_2007))
        {
            ConcBoxFlexure = new BDRS_AA_L_07_CBoxFlex(m);
            ConcBoxFlexureRating = new BDRS_AA_L_07_CBoxFlexRt(m);
            ConcBoxMinBarRating = new BDRS_AA_L_07_CBoxMinBarRt(m);
            ConcBoxPrincipal = new BDRS_AA_L_07_CBoxPrin(m);
            ConcBoxShear = new BDRS_AA_L_07_CBoxShear(m);
            ConcBoxShearRating = new BDRS_AA_L_07_CBoxShearRt(m);
            ConcBoxStress = new BDRS_AA_L_07_CBoxStress(m);
            ConcBoxTendon = new BDRS_AA_L_07_CBoxTendon(m);
            ConcBox2Flexure = new BDRS_AA_L_07_CBox2Flex(m);
            ConcBox2FlexureRating = new BDRS_AA_L_07_CBox2FlexRt(m);
            ConcBox2MinBarRating = new BDRS_AA_L_07_CBox2MinBarRt(m);
            ConcBox2Shear = new BDRS_AA_L_07_CBox2Shear(m);
            ConcBox2ShearRating = new BDRS_AA_L_07_CBox2ShearRt(m);
            ConcBox2Stress = new BDRS_AA_L_07_CBox2Stress(m);
            ConcTBeamFlexure = new BDRS_AA_L_07_CTBeamFlex(m);
            ConcTBeamShear = new BDRS_AA_L_07_CTBeamShear(m);
            ConcTBeamStress = new BDRS_AA_L_07_CTBeamStress(m);
            ConcTBeamFlexureRating = new BDRS_AA_L_07_CTBeamFlexRt(m);
            ConcTBeamMinBarRating = new BDRS_AA_L_07_CTBeamMinBarRt(m);
            ConcTBeamShearRating = new BDRS_AA_L_07_CTBeamShearRt(m);
            ConcTBeamServiceRating = new BDRS_AA_L_07_CTBeamServiceRt(m);
            PrecastCompFlexure = new BDRS_AA_L_07_PCCompFlex(m);
            PrecastCompFlexureRating = new BDRS_AA_L_07_PCCFlexRt(m);
            PrecastCompMinBarRating = new BDRS_AA_L_07_PCCMinBarRt(m);
            PrecastCompShear = new BDRS_AA_L_07_PCCompShear(m);
            PrecastCompPrincipal = new BDRS_AA_L_07_PCCompPrincipal(m);
            PrecastCompShearRating = new BDRS_AA_L_07_PCCShearRt(m);
            PrecastCompStress = new BDRS_AA_L_07_PCCompStress(m);
            SteelICompConstruct = new BDRS_AA_L_07_SICompConstr(m);
            SteelICompConstructNonStgd = new BDRS_AA_L_07_SICompConstNS(m);
            SteelICompService = new BDRS_AA_L_07_SICompServ(m);
            SteelICompFatigue = new BDRS_AA_L_07_SICompFatig(m);
            SteelICompServiceRating = new BDRS_AA_L_07_SICompServRt(m);
            SteelICompStrength = new BDRS_AA_L_07_SICompStr(m);
            SteelICompStrengthRating = new BDRS_AA_L_07_SICompStrRt(m);
            SteelINonCompServiceRating = new BDRS_AA_L_07_SINCompServRt(m);
            SteelINonCompStrengthRating = new BDRS_AA_L_07_SINCompStrRt(m);
            SteelUCompConstruct = new BDRS_AA_L_07_SUCompConstr(m);
            SteelUCompConstructNonStgd = new BDRS_AA_L_07_SUCompConstNS(m);
            SteelUCompService = new BDRS_AA_L_07_SUCompServ(m);
            SteelUCompStrength = new BDRS_AA_L_07_SUCompStr(m);
            SteelUCompFatigue = new BDRS_AA_L_07_SUCompFatig(m);
            ConcSlabStress = new BDRS_AA_L_07_CSlabStress(m);
            ConcSlabShear = new BDRS_AA_L_07_CSlabShear(m);
            ConcSlabFlexure = new BDRS_AA_L_07_CSlabFlex(m);
            SteelUCompStrengthRating = new BDRS_AA_L_07_SUCompStrRt(m);
            SteelUCompServiceRating = new BDRS_AA_L_07_SUCompServRt(m);
            ConcBoxServiceRating = new BDRS_AA_L_07_CBoxServiceRt(m);
            ConcBox2ServiceRating = new BDRS_AA_L_07_CBox2ServiceRt(m);
            PrecastCompServiceRating = new BDRS_AA_L_07_PCCServiceRt(m);
            ConcSlabServiceRating = new BDRS_AA_L_07_CSlabServiceRt(m);
        }
        public cBDRS_AA_L_07_CBoxFlex ConcBoxFlexure { get; }
        public cBDRS_AA_L_07_CBoxFlexRt ConcBoxFlexureRating { get; }
        public cBDRS_AA_L_07_CBoxMinBarRt ConcBoxMinBarRating { get; }
        public cBDRS_AA_L_07_CBoxPrin ConcBoxPrincipal { get; }
        public cBDRS_AA_L_07_CBoxShear ConcBoxShear { get; }
        public cBDRS_AA_L_07_CBoxShearRt ConcBoxShearRating { get; }
        public cBDRS_AA_L_07_CBoxStress ConcBoxStress { get; }
        public cBDRS_AA_L_07_CBoxTendon ConcBoxTendon { get; }
        public cBDRS_AA_L_07_CBox2Flex ConcBox2Flexure { get; }
        public cBDRS_AA_L_07_CBox2FlexRt ConcBox2FlexureRating { get; }
        public cBDRS_AA_L_07_CBox2MinBarRt ConcBox2MinBarRating { get; }
        public cBDRS_AA_L_07_CBox2Shear ConcBox2Shear { get; }
        public cBDRS_AA_L_07_CBox2ShearRt ConcBox2ShearRating { get; }
        public cBDRS_AA_L_07_CBox2Stress ConcBox2Stress { get; }
        public cBDRS_AA_L_07_CTBeamFlex ConcTBeamFlexure { get; }
        public cBDRS_AA_L_07_CTBeamShear ConcTBeamShear { get; }
        public cBDRS_AA_L_07_CTBeamStress ConcTBeamStress { get; }
        public cBDRS_AA_L_07_CTBeamFlexRt ConcTBeamFlexureRating { get; }
        public cBDRS_AA_L_07_CTBeamMinBarRt ConcTBeamMinBarRating { get; }
        public cBDRS_AA_L_07_CTBeamShearRt ConcTBeamShearRating { get; }
        public cBDRS_AA_L_07_CTBeamServiceRt ConcTBeamServiceRating { get; }
        public cBDRS_AA_L_07_PCCompFlex PrecastCompFlexure { get; }
        public cBDRS_AA_L_07_PCCFlexRt PrecastCompFlexureRating { get; }
        public cBDRS_AA_L_07_PCCMinBarRt PrecastCompMinBarRating { get; }
        public cBDRS_AA_L_07_PCCompShear PrecastCompShear { get; }
        public cBDRS_AA_L_07_PCCompPrincipal PrecastCompPrincipal { get; }
        public cBDRS_AA_L_07_PCCShearRt PrecastCompShearRating { get; }
        public cBDRS_AA_L_07_PCCompStress PrecastCompStress { get; }
        public cBDRS_AA_L_07_SICompConstr SteelICompConstruct { get; }
        public cBDRS_AA_L_07_SICompConstNS SteelICompConstructNonStgd { get; }
        public cBDRS_AA_L_07_SICompServ SteelICompService { get; }
        public cBDRS_AA_L_07_SICompFatig SteelICompFatigue { get; }
        public cBDRS_AA_L_07_SICompServRt SteelICompServiceRating { get; }
        public cBDRS_AA_L_07_SICompStr SteelICompStrength { get; }
        public cBDRS_AA_L_07_SICompStrRt SteelICompStrengthRating { get; }
        public cBDRS_AA_L_07_SINCompServRt SteelINonCompServiceRating { get; }
        public cBDRS_AA_L_07_SINCompStrRt SteelINonCompStrengthRating { get; }
        public cBDRS_AA_L_07_SUCompConstr SteelUCompConstruct { get; }
        public cBDRS_AA_L_07_SUCompConstNS SteelUCompConstructNonStgd { get; }
        public cBDRS_AA_L_07_SUCompServ SteelUCompService { get; }
        public cBDRS_AA_L_07_SUCompStr SteelUCompStrength { get; }
        public cBDRS_AA_L_07_SUCompFatig SteelUCompFatigue { get; }
        public cBDRS_AA_L_07_CSlabStress ConcSlabStress { get; }
        public cBDRS_AA_L_07_CSlabShear ConcSlabShear { get; }
        public cBDRS_AA_L_07_CSlabFlex ConcSlabFlexure { get; }
        public cBDRS_AA_L_07_SUCompStrRt SteelUCompStrengthRating { get; }
        public cBDRS_AA_L_07_SUCompServRt SteelUCompServiceRating { get; }
        public cBDRS_AA_L_07_CBoxServiceRt ConcBoxServiceRating { get; }
        public cBDRS_AA_L_07_CBox2ServiceRt ConcBox2ServiceRating { get; }
        public cBDRS_AA_L_07_PCCServiceRt PrecastCompServiceRating { get; }
        public cBDRS_AA_L_07_CSlabServiceRt ConcSlabServiceRating { get; }
    }

    public class BDRS_AASHTO_STD_2002 : DesignCode, cBDRS_AASHTO_STD_2002
    {
        public BDRS_AASHTO_STD_2002(BridgeModel m) : base(m, nameof(cBDRS_AASHTO_STD_2002))
        {
        }
    }

    public class BDRS_CAN_CSA_S6_06 : DesignCode, cBDRS_CAN_CSA_S6_06
    {
        public BDRS_CAN_CSA_S6_06(BridgeModel m) : base(m, nameof(cBDRS_CAN_CSA_S6_06))
        {
            ConcBoxFlexure = new BDRS_CANCSAS606_CBoxFlex(m);
            ConcBoxShear = new BDRS_CANCSAS606_CBoxShr(m);
            ConcBoxStress = new BDRS_CANCSAS606_CBoxStr(m);
            ConcBox2Flexure = new BDRS_CANCSAS606_CBox2Flex(m);
            ConcBox2Shear = new BDRS_CANCSAS606_CBox2Shr(m);
            ConcBox2Stress = new BDRS_CANCSAS606_CBox2Str(m);
            PrecastCompFlexure = new BDRS_CANCSAS606_PCCompFlex(m);
            PrecastCompShear = new BDRS_CANCSAS606_PCCompShr(m);
            PrecastCompStress = new BDRS_CANCSAS606_PCCompStr(m);
            SteelICompConstruct = new BDRS_CSAS606_SICompCnstr(m);
            SteelICompConstructNonStgd = new BDRS_CSAS606_SICompCnstNS(m);
            SteelICompService = new BDRS_CSAS606_SICompServ(m);
            SteelICompStrength = new BDRS_CSAS606_SICompStr(m);
            SteelUCompConstruct = new BDRS_CANCSA_S6_06_SteelUCompConstructibility(m);
            SteelUCompConstructNonStgd = new BDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd(m);
            SteelUCompService = new BDRS_CANCSA_S6_06_SteelUCompService(m);
            SteelUCompStrength = new BDRS_CANCSA_S6_06_SteelUCompStrength(m);
            ConcBoxFlexureRating = new BDRS_CANCSAS606_CBoxFlexRating(m);
            ConcBoxShearRating = new BDRS_CANCSAS606_CBoxShrRating(m);
            ConcBox2FlexureRating = new BDRS_CANCSAS606_CBox2FlexRating(m);
            ConcBox2ShearRating = new BDRS_CANCSAS606_CBox2ShrRating(m);
            PrecastCompFlexureRating = new BDRS_CANCSAS606_PCCompFlexRating(m);
            PrecastCompShearRating = new BDRS_CANCSAS606_PCCompShrRating(m);
            SteelICompServiceRating = new BDRS_CSAS606_SICompServRating(m);
            SteelICompStrengthRating = new BDRS_CSAS606_SICompStrRating(m);
            SteelUCompServiceRating = new BDRS_CANCSA_S6_06_SteelUCompServiceRating(m);
            SteelUCompStrengthRating = new BDRS_CANCSA_S6_06_SteelUCompStrengthRating(m);
        }
        public cBDRS_CANCSAS606_CBoxFlex ConcBoxFlexure { get; }
        public cBDRS_CANCSAS606_CBoxShr ConcBoxShear { get; }
        public cBDRS_CANCSAS606_CBoxStr ConcBoxStress { get; }
        public cBDRS_CANCSAS606_CBox2Flex ConcBox2Flexure { get; }
        public cBDRS_CANCSAS606_CBox2Shr ConcBox2Shear { get; }
        public cBDRS_CANCSAS606_CBox2Str ConcBox2Stress { get; }
        public cBDRS_CANCSAS606_PCCompFlex PrecastCompFlexure { get; }
        public cBDRS_CANCSAS606_PCCompShr PrecastCompShear { get; }
        public cBDRS_CANCSAS606_PCCompStr PrecastCompStress { get; }
        public cBDRS_CSAS606_SICompCnstr SteelICompConstruct { get; }
        public cBDRS_CSAS606_SICompCnstNS SteelICompConstructNonStgd { get; }
        public cBDRS_CSAS606_SICompServ SteelICompService { get; }
        public cBDRS_CSAS606_SICompStr SteelICompStrength { get; }
        public cBDRS_CANCSA_S6_06_SteelUCompConstructibility SteelUCompConstruct { get; }
        public cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd SteelUCompConstructNonStgd { get; }
        public cBDRS_CANCSA_S6_06_SteelUCompService SteelUCompService { get; }
        public cBDRS_CANCSA_S6_06_SteelUCompStrength SteelUCompStrength { get; }
        public cBDRS_CANCSAS606_CBoxFlexRating ConcBoxFlexureRating { get; }
        public cBDRS_CANCSAS606_CBoxShrRating ConcBoxShearRating { get; }
        public cBDRS_CANCSAS606_CBox2FlexRating ConcBox2FlexureRating { get; }
        public cBDRS_CANCSAS606_CBox2ShrRating ConcBox2ShearRating { get; }
        public cBDRS_CANCSAS606_PCCompFlexRating PrecastCompFlexureRating { get; }
        public cBDRS_CANCSAS606_PCCompShrRating PrecastCompShearRating { get; }
        public cBDRS_CSAS606_SICompServRating SteelICompServiceRating { get; }
        public cBDRS_CSAS606_SICompStrRating SteelICompStrengthRating { get; }
        public cBDRS_CANCSA_S6_06_SteelUCompServiceRating SteelUCompServiceRating { get; }
        public cBDRS_CANCSA_S6_06_SteelUCompStrengthRating SteelUCompStrengthRating { get; }
    }

    public class BDRS_EUROCODE : DesignCode, cBDRS_EUROCODE
    {
        public BDRS_EUROCODE(BridgeModel m) : base(m, nameof(cBDRS_EUROCODE))
        {
            ConcBoxFlexure = new BDRS_EUROCODE_CBoxFlex(m);
            ConcBoxShear = new BDRS_EUROCODE_CBoxShr(m);
            ConcBoxStress = new BDRS_EUROCODE_CBoxStr(m);
            ConcBoxCrack = new BDRS_EUROCODE_CBoxCrack(m);
            ConcBox2Flexure = new BDRS_EUROCODE_CBox2Flex(m);
            ConcBox2Shear = new BDRS_EUROCODE_CBox2Shr(m);
            ConcBox2Stress = new BDRS_EUROCODE_CBox2Str(m);
            ConcBox2Crack = new BDRS_EUROCODE_CBox2Crack(m);
            PrecastCompFlexure = new BDRS_EUROCODE_PCCompFlex(m);
            PrecastCompShear = new BDRS_EUROCODE_PCCompShr(m);
            PrecastCompStress = new BDRS_EUROCODE_PCCompStr(m);
            PrecastCompCrack = new BDRS_EUROCODE_PCCompCrack(m);
            SteelICompConstruct = new BDRS_EUROCODE_SICmpCnstr(m);
            SteelICompConstructNonStgd = new BDRS_EUROCODE_SICmpCnstNS(m);
            SteelICompRebar = new BDRS_EUROCODE_SICompSrvRb(m);
            SteelICompService = new BDRS_EUROCODE_SICompServ(m);
            SteelICompStrength = new BDRS_EUROCODE_SICompUlt(m);
            SteelUCompConstruct = new BDRS_EUROCODE_SteelUCompConstructibility(m);
            SteelUCompConstructNonStgd = new BDRS_EUROCODE_SteelUCompConstructibilityNonStgd(m);
            SteelUCompRebar = new BDRS_EUROCODE_SteelUCompServiceRebar(m);
            SteelUCompService = new BDRS_EUROCODE_SteelUCompService(m);
            SteelUCompStrength = new BDRS_EUROCODE_SteelUCompUltimate(m);
            ConcTBeamFlexure = new BDRS_EUROCODE_ConTBeamFlex(m);
            ConcTBeamShear = new BDRS_EUROCODE_ConTBeamShr(m);
            ConcTBeamStress = new BDRS_EUROCODE_ConTBeamStr(m);
            ConcTBeamCrack = new BDRS_EUROCODE_ConTBeamCrack(m);
            ConcSlabFlexure = new BDRS_EUROCODE_ConcSlabFlex(m);
            ConcSlabShear = new BDRS_EUROCODE_ConcSlabShr(m);
            ConcSlabStress = new BDRS_EUROCODE_ConcSlabStr(m);
            ConcSlabCrack = new BDRS_EUROCODE_ConcSlabCrack(m);
            ConcSolidFlexure = new BDRS_EUROCODE_ConcSolidFlex(m);
            ConcSolidShear = new BDRS_EUROCODE_ConcSolidShr(m);
            ConcSolidStress = new BDRS_EUROCODE_ConcSolidStr(m);
            ConcSolidCrack = new BDRS_EUROCODE_ConcSolidCrack(m);
        }
        public cBDRS_EUROCODE_CBoxFlex ConcBoxFlexure { get; }
        public cBDRS_EUROCODE_CBoxShr ConcBoxShear { get; }
        public cBDRS_EUROCODE_CBoxStr ConcBoxStress { get; }
        public cBDRS_EUROCODE_CBoxCrack ConcBoxCrack { get; }
        public cBDRS_EUROCODE_CBox2Flex ConcBox2Flexure { get; }
        public cBDRS_EUROCODE_CBox2Shr ConcBox2Shear { get; }
        public cBDRS_EUROCODE_CBox2Str ConcBox2Stress { get; }
        public cBDRS_EUROCODE_CBox2Crack ConcBox2Crack { get; }
        public cBDRS_EUROCODE_PCCompFlex PrecastCompFlexure { get; }
        public cBDRS_EUROCODE_PCCompShr PrecastCompShear { get; }
        public cBDRS_EUROCODE_PCCompStr PrecastCompStress { get; }
        public cBDRS_EUROCODE_PCCompCrack PrecastCompCrack { get; }
        public cBDRS_EUROCODE_SICmpCnstr SteelICompConstruct { get; }
        public cBDRS_EUROCODE_SICmpCnstNS SteelICompConstructNonStgd { get; }
        public cBDRS_EUROCODE_SICompSrvRb SteelICompRebar { get; }
        public cBDRS_EUROCODE_SICompServ SteelICompService { get; }
        public cBDRS_EUROCODE_SICompUlt SteelICompStrength { get; }
        public cBDRS_EUROCODE_SteelUCompConstructibility SteelUCompConstruct { get; }
        public cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd SteelUCompConstructNonStgd { get; }
        public cBDRS_EUROCODE_SteelUCompServiceRebar SteelUCompRebar { get; }
        public cBDRS_EUROCODE_SteelUCompService SteelUCompService { get; }
        public cBDRS_EUROCODE_SteelUCompUltimate SteelUCompStrength { get; }
        public cBDRS_EUROCODE_ConTBeamFlex ConcTBeamFlexure { get; }
        public cBDRS_EUROCODE_ConTBeamShr ConcTBeamShear { get; }
        public cBDRS_EUROCODE_ConTBeamStr ConcTBeamStress { get; }
        public cBDRS_EUROCODE_ConTBeamCrack ConcTBeamCrack { get; }
        public cBDRS_EUROCODE_ConcSlabFlex ConcSlabFlexure { get; }
        public cBDRS_EUROCODE_ConcSlabShr ConcSlabShear { get; }
        public cBDRS_EUROCODE_ConcSlabStr ConcSlabStress { get; }
        public cBDRS_EUROCODE_ConcSlabCrack ConcSlabCrack { get; }
        public cBDRS_EUROCODE_ConcSolidFlex ConcSolidFlexure { get; }
        public cBDRS_EUROCODE_ConcSolidShr ConcSolidShear { get; }
        public cBDRS_EUROCODE_ConcSolidStr ConcSolidStress { get; }
        public cBDRS_EUROCODE_ConcSolidCrack ConcSolidCrack { get; }
    }

    public class BDRS_IRC2011 : DesignCode, cBDRS_IRC2011
    {
        public BDRS_IRC2011(BridgeModel m) : base(m, nameof(cBDRS_IRC2011))
        {
            ConcBoxFlexure = new BDRS_IRC2011_CBoxFlex(m);
            ConcBoxShear = new BDRS_IRC2011_CBoxShr(m);
            ConcBoxStress = new BDRS_IRC2011_CBoxStr(m);
            ConcBox2Flexure = new BDRS_IRC2011_CBox2Flex(m);
            ConcBox2Shear = new BDRS_IRC2011_CBox2Shr(m);
            ConcBox2Stress = new BDRS_IRC2011_CBox2Str(m);
            PrecastCompFlexure = new BDRS_IRC2011_PCCompFlex(m);
            PrecastCompShear = new BDRS_IRC2011_PCCompShr(m);
            PrecastCompStress = new BDRS_IRC2011_PCCompStr(m);
            SteelICompConstruct = new BDRS_IRC2010_SteelICompConstructibility(m);
            SteelICompConstructNonStgd = new BDRS_IRC2010_SteelICompConstructibilityNonStgd(m);
            SteelICompRebar = new BDRS_IRC2010_SteelICompRebar(m);
            SteelICompService = new BDRS_IRC2010_SteelICompService(m);
            SteelICompStrength = new BDRS_IRC2010_SteelICompStrength(m);
            SteelUCompConstruct = new BDRS_IRC2010_SteelUCompConstructibility(m);
            SteelUCompConstructNonStgd = new BDRS_IRC2010_SteelUCompConstructibilityNonStgd(m);
            SteelUCompRebar = new BDRS_IRC2010_SteelUCompRebar(m);
            SteelUCompService = new BDRS_IRC2010_SteelUCompService(m);
            SteelUCompStrength = new BDRS_IRC2010_SteelUCompStrength(m);
            ConcSlabFlexure = new BDRS_IRC2011_ConcSlabFlex(m);
            ConcSlabShear = new BDRS_IRC2011_ConcSlabShr(m);
            ConcSlabStress = new BDRS_IRC2011_ConcSlabStr(m);
            ConcTBeamFlexure = new BDRS_IRC2011_ConcTBeamFlex(m);
            ConcTBeamShear = new BDRS_IRC2011_ConcTBeamShr(m);
            ConcTBeamStress = new BDRS_IRC2011_ConcTBeamStr(m);
        }
        public cBDRS_IRC2011_CBoxFlex ConcBoxFlexure { get; }
        public cBDRS_IRC2011_CBoxShr ConcBoxShear { get; }
        public cBDRS_IRC2011_CBoxStr ConcBoxStress { get; }
        public cBDRS_IRC2011_CBox2Flex ConcBox2Flexure { get; }
        public cBDRS_IRC2011_CBox2Shr ConcBox2Shear { get; }
        public cBDRS_IRC2011_CBox2Str ConcBox2Stress { get; }
        public cBDRS_IRC2011_PCCompFlex PrecastCompFlexure { get; }
        public cBDRS_IRC2011_PCCompShr PrecastCompShear { get; }
        public cBDRS_IRC2011_PCCompStr PrecastCompStress { get; }
        public cBDRS_IRC2010_SteelICompConstructibility SteelICompConstruct { get; }
        public cBDRS_IRC2010_SteelICompConstructibilityNonStgd SteelICompConstructNonStgd { get; }
        public cBDRS_IRC2010_SteelICompRebar SteelICompRebar { get; }
        public cBDRS_IRC2010_SteelICompService SteelICompService { get; }
        public cBDRS_IRC2010_SteelICompStrength SteelICompStrength { get; }
        public cBDRS_IRC2010_SteelUCompConstructibility SteelUCompConstruct { get; }
        public cBDRS_IRC2010_SteelUCompConstructibilityNonStgd SteelUCompConstructNonStgd { get; }
        public cBDRS_IRC2010_SteelUCompRebar SteelUCompRebar { get; }
        public cBDRS_IRC2010_SteelUCompService SteelUCompService { get; }
        public cBDRS_IRC2010_SteelUCompStrength SteelUCompStrength { get; }
        public cBDRS_IRC2011_ConcSlabFlex ConcSlabFlexure { get; }
        public cBDRS_IRC2011_ConcSlabShr ConcSlabShear { get; }
        public cBDRS_IRC2011_ConcSlabStr ConcSlabStress { get; }
        public cBDRS_IRC2011_ConcTBeamFlex ConcTBeamFlexure { get; }
        public cBDRS_IRC2011_ConcTBeamShr ConcTBeamShear { get; }
        public cBDRS_IRC2011_ConcTBeamStr ConcTBeamStress { get; }
    }

    public class BDRS_JTG_D62_2004 : DesignCode, cBDRS_JTG_D62_2004
    {
        public BDRS_JTG_D62_2004(BridgeModel m) : base(m, nameof(cBDRS_JTG_D62_2004))
        {
            ConcBoxCrackPrincipal = new BDRS_CJ_D62_04_CBoxCrkPrin(m);
            ConcBoxCrackWidth = new BDRS_CJ_D62_04_CBoxCrkWth(m);
            ConcBoxFlexure = new BDRS_CJ_D62_04_CBoxFlex(m);
            ConcBoxPrincipal = new BDRS_CJ_D62_04_CBoxPrin(m);
            ConcBoxShear = new BDRS_CJ_D62_04_CBoxShear(m);
            ConcBoxTendonStress = new BDRS_CJ_D62_04_CBoxTdnStr(m);
            ConcBoxCrackStress = new BDRS_CJ_D62_04_CBoxCrkStr(m);
            ConcBoxStress = new BDRS_CJ_D62_04_CBoxStress(m);
        }
        public cBDRS_CJ_D62_04_CBoxCrkPrin ConcBoxCrackPrincipal { get; }
        public cBDRS_CJ_D62_04_CBoxCrkWth ConcBoxCrackWidth { get; }
        public cBDRS_CJ_D62_04_CBoxFlex ConcBoxFlexure { get; }
        public cBDRS_CJ_D62_04_CBoxPrin ConcBoxPrincipal { get; }
        public cBDRS_CJ_D62_04_CBoxShear ConcBoxShear { get; }
        public cBDRS_CJ_D62_04_CBoxTdnStr ConcBoxTendonStress { get; }
        public cBDRS_CJ_D62_04_CBoxCrkStr ConcBoxCrackStress { get; }
        public cBDRS_CJ_D62_04_CBoxStress ConcBoxStress { get; }
    }

    public class BDRS_RussianSNiP : DesignCode, cBDRS_RussianSNiP
    {
        public BDRS_RussianSNiP(BridgeModel m) : base(m, nameof(cBDRS_RussianSNiP))
        {
            ConcBoxFlexure = new BDRS_RussianSNiP_CBoxFlexure(m);
            ConcBoxShear = new BDRS_RussianSNiP_CBoxShear(m);
            ConcBoxStress = new BDRS_RussianSNiP_CBoxStress(m);
            ConcBox2Flexure = new BDRS_RussianSNiP_CBox2Flexure(m);
            ConcBox2Shear = new BDRS_RussianSNiP_CBox2Shear(m);
            ConcBox2Stress = new BDRS_RussianSNiP_CBox2Stress(m);
            PrecastCompFlexure = new BDRS_RussianSNiP_PCCompFlexure(m);
            PrecastCompShear = new BDRS_RussianSNiP_PCCompShear(m);
            PrecastCompStress = new BDRS_RussianSNiP_PCCompStress(m);
        }
        public cBDRS_RussianSNiP_CBoxFlexure ConcBoxFlexure { get; }
        public cBDRS_RussianSNiP_CBoxShear ConcBoxShear { get; }
        public cBDRS_RussianSNiP_CBoxStress ConcBoxStress { get; }
        public cBDRS_RussianSNiP_CBox2Flexure ConcBox2Flexure { get; }
        public cBDRS_RussianSNiP_CBox2Shear ConcBox2Shear { get; }
        public cBDRS_RussianSNiP_CBox2Stress ConcBox2Stress { get; }
        public cBDRS_RussianSNiP_PCCompFlexure PrecastCompFlexure { get; }
        public cBDRS_RussianSNiP_PCCompShear PrecastCompShear { get; }
        public cBDRS_RussianSNiP_PCCompStress PrecastCompStress { get; }
    }

    public class BDRS_BS5400 : DesignCode, cBDRS_BS5400
    {
        public BDRS_BS5400(BridgeModel m) : base(m, nameof(cBDRS_BS5400))
        {
            PrecastCompFlexure = new BDRS_BS5400_PCCompFlex(m);
            PrecastCompShear = new BDRS_BS5400_PCCompShr(m);
            PrecastCompStress = new BDRS_BS5400_PCCompStr(m);
            SteelICompConstruct = new BDRS_BS5400_SICompCnstr(m);
            SteelICompConstructNonStgd = new BDRS_BS5400_SICompCnstNS(m);
            SteelICompService = new BDRS_BS5400_SICompServ(m);
            SteelICompStrength = new BDRS_BS5400_SICompStr(m);
        }
        public cBDRS_BS5400_PCCompFlex PrecastCompFlexure { get; }
        public cBDRS_BS5400_PCCompShr PrecastCompShear { get; }
        public cBDRS_BS5400_PCCompStr PrecastCompStress { get; }
        public cBDRS_BS5400_SICompCnstr SteelICompConstruct { get; }
        public cBDRS_BS5400_SICompCnstNS SteelICompConstructNonStgd { get; }
        public cBDRS_BS5400_SICompServ SteelICompService { get; }
        public cBDRS_BS5400_SICompStr SteelICompStrength { get; }
    }

    public class BDRS_NZTA_BM : DesignCode, cBDRS_NZTA_BM
    {
        public BDRS_NZTA_BM(BridgeModel m) : base(m, nameof(cBDRS_NZTA_BM))
        {
            PrecastSuperTFlexure = new BDRS_NZTA_BM_PCSuperTFlex(m);
            PrecastSuperTShear = new BDRS_NZTA_BM_PCSuperTShear(m);
            PrecastSuperTStress = new BDRS_NZTA_BM_PCSuperTStress(m);
        }
        public cBDRS_NZTA_BM_PCSuperTFlex PrecastSuperTFlexure { get; }
        public cBDRS_NZTA_BM_PCSuperTShear PrecastSuperTShear { get; }
        public cBDRS_NZTA_BM_PCSuperTStress PrecastSuperTStress { get; }
    }
}
