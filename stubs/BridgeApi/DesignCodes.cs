// Stand-in for the analysis program's bridge API objects: the nine design codes. Each keeps its
// check type and live-load values in the model under its own interface name, and builds each of
// its check objects once.
using System.Linq;
using BelvoTec;

namespace BridgeApi
{
    public class DesignCode : HostObject
    {
        readonly string N;
        public DesignCode() { N = GetType().GetInterfaces().Single().Name; }

        public int GetCheckType(string RequestName, ref int CheckType) => Read(M.CheckTypes, (N, RequestName), ref CheckType);
        public int SetCheckType(string RequestName, int CheckType)
        {
            if (!M.Requests.ContainsKey(RequestName)) return 1;
            M.CheckTypes[(N, RequestName)] = CheckType;
            return 0;
        }
        public int GetLiveLoadDistrib(string RequestName, int Item, ref double Value) => Read(M.LiveLoad, (N, RequestName, Item), ref Value);
        public int SetLiveLoadDistrib(string RequestName, int Item, double Value)
        {
            if (!M.Requests.ContainsKey(RequestName)) return 1;
            M.LiveLoad[(N, RequestName, Item)] = Value;
            return 0;
        }
    }

    public class BDRS_AASHTO_LRFD_2007 : DesignCode, cBDRS_AASHTO_LRFD_2007
    {
        public cBDRS_AA_L_07_CBoxFlex ConcBoxFlexure => Child<BDRS_AA_L_07_CBoxFlex>();
        public cBDRS_AA_L_07_CBoxFlexRt ConcBoxFlexureRating => Child<BDRS_AA_L_07_CBoxFlexRt>();
        public cBDRS_AA_L_07_CBoxMinBarRt ConcBoxMinBarRating => Child<BDRS_AA_L_07_CBoxMinBarRt>();
        public cBDRS_AA_L_07_CBoxPrin ConcBoxPrincipal => Child<BDRS_AA_L_07_CBoxPrin>();
        public cBDRS_AA_L_07_CBoxShear ConcBoxShear => Child<BDRS_AA_L_07_CBoxShear>();
        public cBDRS_AA_L_07_CBoxShearRt ConcBoxShearRating => Child<BDRS_AA_L_07_CBoxShearRt>();
        public cBDRS_AA_L_07_CBoxStress ConcBoxStress => Child<BDRS_AA_L_07_CBoxStress>();
        public cBDRS_AA_L_07_CBoxTendon ConcBoxTendon => Child<BDRS_AA_L_07_CBoxTendon>();
        public cBDRS_AA_L_07_CBox2Flex ConcBox2Flexure => Child<BDRS_AA_L_07_CBox2Flex>();
        public cBDRS_AA_L_07_CBox2FlexRt ConcBox2FlexureRating => Child<BDRS_AA_L_07_CBox2FlexRt>();
        public cBDRS_AA_L_07_CBox2MinBarRt ConcBox2MinBarRating => Child<BDRS_AA_L_07_CBox2MinBarRt>();
        public cBDRS_AA_L_07_CBox2Shear ConcBox2Shear => Child<BDRS_AA_L_07_CBox2Shear>();
        public cBDRS_AA_L_07_CBox2ShearRt ConcBox2ShearRating => Child<BDRS_AA_L_07_CBox2ShearRt>();
        public cBDRS_AA_L_07_CBox2Stress ConcBox2Stress => Child<BDRS_AA_L_07_CBox2Stress>();
        public cBDRS_AA_L_07_CTBeamFlex ConcTBeamFlexure => Child<BDRS_AA_L_07_CTBeamFlex>();
        public cBDRS_AA_L_07_CTBeamShear ConcTBeamShear => Child<BDRS_AA_L_07_CTBeamShear>();
        public cBDRS_AA_L_07_CTBeamStress ConcTBeamStress => Child<BDRS_AA_L_07_CTBeamStress>();
        public cBDRS_AA_L_07_CTBeamFlexRt ConcTBeamFlexureRating => Child<BDRS_AA_L_07_CTBeamFlexRt>();
        public cBDRS_AA_L_07_CTBeamMinBarRt ConcTBeamMinBarRating => Child<BDRS_AA_L_07_CTBeamMinBarRt>();
        public cBDRS_AA_L_07_CTBeamShearRt ConcTBeamShearRating => Child<BDRS_AA_L_07_CTBeamShearRt>();
        public cBDRS_AA_L_07_CTBeamServiceRt ConcTBeamServiceRating => Child<BDRS_AA_L_07_CTBeamServiceRt>();
        public cBDRS_AA_L_07_PCCompFlex PrecastCompFlexure => Child<BDRS_AA_L_07_PCCompFlex>();
        public cBDRS_AA_L_07_PCCFlexRt PrecastCompFlexureRating => Child<BDRS_AA_L_07_PCCFlexRt>();
        public cBDRS_AA_L_07_PCCMinBarRt PrecastCompMinBarRating => Child<BDRS_AA_L_07_PCCMinBarRt>();
        public cBDRS_AA_L_07_PCCompShear PrecastCompShear => Child<BDRS_AA_L_07_PCCompShear>();
        public cBDRS_AA_L_07_PCCompPrincipal PrecastCompPrincipal => Child<BDRS_AA_L_07_PCCompPrincipal>();
        public cBDRS_AA_L_07_PCCShearRt PrecastCompShearRating => Child<BDRS_AA_L_07_PCCShearRt>();
        public cBDRS_AA_L_07_PCCompStress PrecastCompStress => Child<BDRS_AA_L_07_PCCompStress>();
        public cBDRS_AA_L_07_SICompConstr SteelICompConstruct => Child<BDRS_AA_L_07_SICompConstr>();
        public cBDRS_AA_L_07_SICompConstNS SteelICompConstructNonStgd => Child<BDRS_AA_L_07_SICompConstNS>();
        public cBDRS_AA_L_07_SICompServ SteelICompService => Child<BDRS_AA_L_07_SICompServ>();
        public cBDRS_AA_L_07_SICompFatig SteelICompFatigue => Child<BDRS_AA_L_07_SICompFatig>();
        public cBDRS_AA_L_07_SICompServRt SteelICompServiceRating => Child<BDRS_AA_L_07_SICompServRt>();
        public cBDRS_AA_L_07_SICompStr SteelICompStrength => Child<BDRS_AA_L_07_SICompStr>();
        public cBDRS_AA_L_07_SICompStrRt SteelICompStrengthRating => Child<BDRS_AA_L_07_SICompStrRt>();
        public cBDRS_AA_L_07_SINCompServRt SteelINonCompServiceRating => Child<BDRS_AA_L_07_SINCompServRt>();
        public cBDRS_AA_L_07_SINCompStrRt SteelINonCompStrengthRating => Child<BDRS_AA_L_07_SINCompStrRt>();
        public cBDRS_AA_L_07_SUCompConstr SteelUCompConstruct => Child<BDRS_AA_L_07_SUCompConstr>();
        public cBDRS_AA_L_07_SUCompConstNS SteelUCompConstructNonStgd => Child<BDRS_AA_L_07_SUCompConstNS>();
        public cBDRS_AA_L_07_SUCompServ SteelUCompService => Child<BDRS_AA_L_07_SUCompServ>();
        public cBDRS_AA_L_07_SUCompStr SteelUCompStrength => Child<BDRS_AA_L_07_SUCompStr>();
        public cBDRS_AA_L_07_SUCompFatig SteelUCompFatigue => Child<BDRS_AA_L_07_SUCompFatig>();
        public cBDRS_AA_L_07_CSlabStress ConcSlabStress => Child<BDRS_AA_L_07_CSlabStress>();
        public cBDRS_AA_L_07_CSlabShear ConcSlabShear => Child<BDRS_AA_L_07_CSlabShear>();
        public cBDRS_AA_L_07_CSlabFlex ConcSlabFlexure => Child<BDRS_AA_L_07_CSlabFlex>();
        public cBDRS_AA_L_07_SUCompStrRt SteelUCompStrengthRating => Child<BDRS_AA_L_07_SUCompStrRt>();
        public cBDRS_AA_L_07_SUCompServRt SteelUCompServiceRating => Child<BDRS_AA_L_07_SUCompServRt>();
        public cBDRS_AA_L_07_CBoxServiceRt ConcBoxServiceRating => Child<BDRS_AA_L_07_CBoxServiceRt>();
        public cBDRS_AA_L_07_CBox2ServiceRt ConcBox2ServiceRating => Child<BDRS_AA_L_07_CBox2ServiceRt>();
        public cBDRS_AA_L_07_PCCServiceRt PrecastCompServiceRating => Child<BDRS_AA_L_07_PCCServiceRt>();
        public cBDRS_AA_L_07_CSlabServiceRt ConcSlabServiceRating => Child<BDRS_AA_L_07_CSlabServiceRt>();
    }

    public class BDRS_AASHTO_STD_2002 : DesignCode, cBDRS_AASHTO_STD_2002
    {
    }

    public class BDRS_CAN_CSA_S6_06 : DesignCode, cBDRS_CAN_CSA_S6_06
    {
        public cBDRS_CANCSAS606_CBoxFlex ConcBoxFlexure => Child<BDRS_CANCSAS606_CBoxFlex>();
        public cBDRS_CANCSAS606_CBoxShr ConcBoxShear => Child<BDRS_CANCSAS606_CBoxShr>();
        public cBDRS_CANCSAS606_CBoxStr ConcBoxStress => Child<BDRS_CANCSAS606_CBoxStr>();
        public cBDRS_CANCSAS606_CBox2Flex ConcBox2Flexure => Child<BDRS_CANCSAS606_CBox2Flex>();
        public cBDRS_CANCSAS606_CBox2Shr ConcBox2Shear => Child<BDRS_CANCSAS606_CBox2Shr>();
        public cBDRS_CANCSAS606_CBox2Str ConcBox2Stress => Child<BDRS_CANCSAS606_CBox2Str>();
        public cBDRS_CANCSAS606_PCCompFlex PrecastCompFlexure => Child<BDRS_CANCSAS606_PCCompFlex>();
        public cBDRS_CANCSAS606_PCCompShr PrecastCompShear => Child<BDRS_CANCSAS606_PCCompShr>();
        public cBDRS_CANCSAS606_PCCompStr PrecastCompStress => Child<BDRS_CANCSAS606_PCCompStr>();
        public cBDRS_CSAS606_SICompCnstr SteelICompConstruct => Child<BDRS_CSAS606_SICompCnstr>();
        public cBDRS_CSAS606_SICompCnstNS SteelICompConstructNonStgd => Child<BDRS_CSAS606_SICompCnstNS>();
        public cBDRS_CSAS606_SICompServ SteelICompService => Child<BDRS_CSAS606_SICompServ>();
        public cBDRS_CSAS606_SICompStr SteelICompStrength => Child<BDRS_CSAS606_SICompStr>();
        public cBDRS_CANCSA_S6_06_SteelUCompConstructibility SteelUCompConstruct => Child<BDRS_CANCSA_S6_06_SteelUCompConstructibility>();
        public cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd SteelUCompConstructNonStgd => Child<BDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd>();
        public cBDRS_CANCSA_S6_06_SteelUCompService SteelUCompService => Child<BDRS_CANCSA_S6_06_SteelUCompService>();
        public cBDRS_CANCSA_S6_06_SteelUCompStrength SteelUCompStrength => Child<BDRS_CANCSA_S6_06_SteelUCompStrength>();
        public cBDRS_CANCSAS606_CBoxFlexRating ConcBoxFlexureRating => Child<BDRS_CANCSAS606_CBoxFlexRating>();
        public cBDRS_CANCSAS606_CBoxShrRating ConcBoxShearRating => Child<BDRS_CANCSAS606_CBoxShrRating>();
        public cBDRS_CANCSAS606_CBox2FlexRating ConcBox2FlexureRating => Child<BDRS_CANCSAS606_CBox2FlexRating>();
        public cBDRS_CANCSAS606_CBox2ShrRating ConcBox2ShearRating => Child<BDRS_CANCSAS606_CBox2ShrRating>();
        public cBDRS_CANCSAS606_PCCompFlexRating PrecastCompFlexureRating => Child<BDRS_CANCSAS606_PCCompFlexRating>();
        public cBDRS_CANCSAS606_PCCompShrRating PrecastCompShearRating => Child<BDRS_CANCSAS606_PCCompShrRating>();
        public cBDRS_CSAS606_SICompServRating SteelICompServiceRating => Child<BDRS_CSAS606_SICompServRating>();
        public cBDRS_CSAS606_SICompStrRating SteelICompStrengthRating => Child<BDRS_CSAS606_SICompStrRating>();
        public cBDRS_CANCSA_S6_06_SteelUCompServiceRating SteelUCompServiceRating => Child<BDRS_CANCSA_S6_06_SteelUCompServiceRating>();
        public cBDRS_CANCSA_S6_06_SteelUCompStrengthRating SteelUCompStrengthRating => Child<BDRS_CANCSA_S6_06_SteelUCompStrengthRating>();
    }

    public class BDRS_EUROCODE : DesignCode, cBDRS_EUROCODE
    {
        public cBDRS_EUROCODE_CBoxFlex ConcBoxFlexure => Child<BDRS_EUROCODE_CBoxFlex>();
        public cBDRS_EUROCODE_CBoxShr ConcBoxShear => Child<BDRS_EUROCODE_CBoxShr>();
        public cBDRS_EUROCODE_CBoxStr ConcBoxStress => Child<BDRS_EUROCODE_CBoxStr>();
        public cBDRS_EUROCODE_CBoxCrack ConcBoxCrack => Child<BDRS_EUROCODE_CBoxCrack>();
        public cBDRS_EUROCODE_CBox2Flex ConcBox2Flexure => Child<BDRS_EUROCODE_CBox2Flex>();
        public cBDRS_EUROCODE_CBox2Shr ConcBox2Shear => Child<BDRS_EUROCODE_CBox2Shr>();
        public cBDRS_EUROCODE_CBox2Str ConcBox2Stress => Child<BDRS_EUROCODE_CBox2Str>();
        public cBDRS_EUROCODE_CBox2Crack ConcBox2Crack => Child<BDRS_EUROCODE_CBox2Crack>();
        public cBDRS_EUROCODE_PCCompFlex PrecastCompFlexure => Child<BDRS_EUROCODE_PCCompFlex>();
        public cBDRS_EUROCODE_PCCompShr PrecastCompShear => Child<BDRS_EUROCODE_PCCompShr>();
        public cBDRS_EUROCODE_PCCompStr PrecastCompStress => Child<BDRS_EUROCODE_PCCompStr>();
        public cBDRS_EUROCODE_PCCompCrack PrecastCompCrack => Child<BDRS_EUROCODE_PCCompCrack>();
        public cBDRS_EUROCODE_SICmpCnstr SteelICompConstruct => Child<BDRS_EUROCODE_SICmpCnstr>();
        public cBDRS_EUROCODE_SICmpCnstNS SteelICompConstructNonStgd => Child<BDRS_EUROCODE_SICmpCnstNS>();
        public cBDRS_EUROCODE_SICompSrvRb SteelICompRebar => Child<BDRS_EUROCODE_SICompSrvRb>();
        public cBDRS_EUROCODE_SICompServ SteelICompService => Child<BDRS_EUROCODE_SICompServ>();
        public cBDRS_EUROCODE_SICompUlt SteelICompStrength => Child<BDRS_EUROCODE_SICompUlt>();
        public cBDRS_EUROCODE_SteelUCompConstructibility SteelUCompConstruct => Child<BDRS_EUROCODE_SteelUCompConstructibility>();
        public cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd SteelUCompConstructNonStgd => Child<BDRS_EUROCODE_SteelUCompConstructibilityNonStgd>();
        public cBDRS_EUROCODE_SteelUCompServiceRebar SteelUCompRebar => Child<BDRS_EUROCODE_SteelUCompServiceRebar>();
        public cBDRS_EUROCODE_SteelUCompService SteelUCompService => Child<BDRS_EUROCODE_SteelUCompService>();
        public cBDRS_EUROCODE_SteelUCompUltimate SteelUCompStrength => Child<BDRS_EUROCODE_SteelUCompUltimate>();
        public cBDRS_EUROCODE_ConTBeamFlex ConcTBeamFlexure => Child<BDRS_EUROCODE_ConTBeamFlex>();
        public cBDRS_EUROCODE_ConTBeamShr ConcTBeamShear => Child<BDRS_EUROCODE_ConTBeamShr>();
        public cBDRS_EUROCODE_ConTBeamStr ConcTBeamStress => Child<BDRS_EUROCODE_ConTBeamStr>();
        public cBDRS_EUROCODE_ConTBeamCrack ConcTBeamCrack => Child<BDRS_EUROCODE_ConTBeamCrack>();
        public cBDRS_EUROCODE_ConcSlabFlex ConcSlabFlexure => Child<BDRS_EUROCODE_ConcSlabFlex>();
        public cBDRS_EUROCODE_ConcSlabShr ConcSlabShear => Child<BDRS_EUROCODE_ConcSlabShr>();
        public cBDRS_EUROCODE_ConcSlabStr ConcSlabStress => Child<BDRS_EUROCODE_ConcSlabStr>();
        public cBDRS_EUROCODE_ConcSlabCrack ConcSlabCrack => Child<BDRS_EUROCODE_ConcSlabCrack>();
        public cBDRS_EUROCODE_ConcSolidFlex ConcSolidFlexure => Child<BDRS_EUROCODE_ConcSolidFlex>();
        public cBDRS_EUROCODE_ConcSolidShr ConcSolidShear => Child<BDRS_EUROCODE_ConcSolidShr>();
        public cBDRS_EUROCODE_ConcSolidStr ConcSolidStress => Child<BDRS_EUROCODE_ConcSolidStr>();
        public cBDRS_EUROCODE_ConcSolidCrack ConcSolidCrack => Child<BDRS_EUROCODE_ConcSolidCrack>();
    }

    public class BDRS_IRC2011 : DesignCode, cBDRS_IRC2011
    {
        public cBDRS_IRC2011_CBoxFlex ConcBoxFlexure => Child<BDRS_IRC2011_CBoxFlex>();
        public cBDRS_IRC2011_CBoxShr ConcBoxShear => Child<BDRS_IRC2011_CBoxShr>();
        public cBDRS_IRC2011_CBoxStr ConcBoxStress => Child<BDRS_IRC2011_CBoxStr>();
        public cBDRS_IRC2011_CBox2Flex ConcBox2Flexure => Child<BDRS_IRC2011_CBox2Flex>();
        public cBDRS_IRC2011_CBox2Shr ConcBox2Shear => Child<BDRS_IRC2011_CBox2Shr>();
        public cBDRS_IRC2011_CBox2Str ConcBox2Stress => Child<BDRS_IRC2011_CBox2Str>();
        public cBDRS_IRC2011_PCCompFlex PrecastCompFlexure => Child<BDRS_IRC2011_PCCompFlex>();
        public cBDRS_IRC2011_PCCompShr PrecastCompShear => Child<BDRS_IRC2011_PCCompShr>();
        public cBDRS_IRC2011_PCCompStr PrecastCompStress => Child<BDRS_IRC2011_PCCompStr>();
        public cBDRS_IRC2010_SteelICompConstructibility SteelICompConstruct => Child<BDRS_IRC2010_SteelICompConstructibility>();
        public cBDRS_IRC2010_SteelICompConstructibilityNonStgd SteelICompConstructNonStgd => Child<BDRS_IRC2010_SteelICompConstructibilityNonStgd>();
        public cBDRS_IRC2010_SteelICompRebar SteelICompRebar => Child<BDRS_IRC2010_SteelICompRebar>();
        public cBDRS_IRC2010_SteelICompService SteelICompService => Child<BDRS_IRC2010_SteelICompService>();
        public cBDRS_IRC2010_SteelICompStrength SteelICompStrength => Child<BDRS_IRC2010_SteelICompStrength>();
        public cBDRS_IRC2010_SteelUCompConstructibility SteelUCompConstruct => Child<BDRS_IRC2010_SteelUCompConstructibility>();
        public cBDRS_IRC2010_SteelUCompConstructibilityNonStgd SteelUCompConstructNonStgd => Child<BDRS_IRC2010_SteelUCompConstructibilityNonStgd>();
        public cBDRS_IRC2010_SteelUCompRebar SteelUCompRebar => Child<BDRS_IRC2010_SteelUCompRebar>();
        public cBDRS_IRC2010_SteelUCompService SteelUCompService => Child<BDRS_IRC2010_SteelUCompService>();
        public cBDRS_IRC2010_SteelUCompStrength SteelUCompStrength => Child<BDRS_IRC2010_SteelUCompStrength>();
        public cBDRS_IRC2011_ConcSlabFlex ConcSlabFlexure => Child<BDRS_IRC2011_ConcSlabFlex>();
        public cBDRS_IRC2011_ConcSlabShr ConcSlabShear => Child<BDRS_IRC2011_ConcSlabShr>();
        public cBDRS_IRC2011_ConcSlabStr ConcSlabStress => Child<BDRS_IRC2011_ConcSlabStr>();
        public cBDRS_IRC2011_ConcTBeamFlex ConcTBeamFlexure => Child<BDRS_IRC2011_ConcTBeamFlex>();
        public cBDRS_IRC2011_ConcTBeamShr ConcTBeamShear => Child<BDRS_IRC2011_ConcTBeamShr>();
        public cBDRS_IRC2011_ConcTBeamStr ConcTBeamStress => Child<BDRS_IRC2011_ConcTBeamStr>();
    }

    public class BDRS_JTG_D62_2004 : DesignCode, cBDRS_JTG_D62_2004
    {
        public cBDRS_CJ_D62_04_CBoxCrkPrin ConcBoxCrackPrincipal => Child<BDRS_CJ_D62_04_CBoxCrkPrin>();
        public cBDRS_CJ_D62_04_CBoxCrkWth ConcBoxCrackWidth => Child<BDRS_CJ_D62_04_CBoxCrkWth>();
        public cBDRS_CJ_D62_04_CBoxFlex ConcBoxFlexure => Child<BDRS_CJ_D62_04_CBoxFlex>();
        public cBDRS_CJ_D62_04_CBoxPrin ConcBoxPrincipal => Child<BDRS_CJ_D62_04_CBoxPrin>();
        public cBDRS_CJ_D62_04_CBoxShear ConcBoxShear => Child<BDRS_CJ_D62_04_CBoxShear>();
        public cBDRS_CJ_D62_04_CBoxTdnStr ConcBoxTendonStress => Child<BDRS_CJ_D62_04_CBoxTdnStr>();
        public cBDRS_CJ_D62_04_CBoxCrkStr ConcBoxCrackStress => Child<BDRS_CJ_D62_04_CBoxCrkStr>();
        public cBDRS_CJ_D62_04_CBoxStress ConcBoxStress => Child<BDRS_CJ_D62_04_CBoxStress>();
    }

    public class BDRS_RussianSNiP : DesignCode, cBDRS_RussianSNiP
    {
        public cBDRS_RussianSNiP_CBoxFlexure ConcBoxFlexure => Child<BDRS_RussianSNiP_CBoxFlexure>();
        public cBDRS_RussianSNiP_CBoxShear ConcBoxShear => Child<BDRS_RussianSNiP_CBoxShear>();
        public cBDRS_RussianSNiP_CBoxStress ConcBoxStress => Child<BDRS_RussianSNiP_CBoxStress>();
        public cBDRS_RussianSNiP_CBox2Flexure ConcBox2Flexure => Child<BDRS_RussianSNiP_CBox2Flexure>();
        public cBDRS_RussianSNiP_CBox2Shear ConcBox2Shear => Child<BDRS_RussianSNiP_CBox2Shear>();
        public cBDRS_RussianSNiP_CBox2Stress ConcBox2Stress => Child<BDRS_RussianSNiP_CBox2Stress>();
        public cBDRS_RussianSNiP_PCCompFlexure PrecastCompFlexure => Child<BDRS_RussianSNiP_PCCompFlexure>();
        public cBDRS_RussianSNiP_PCCompShear PrecastCompShear => Child<BDRS_RussianSNiP_PCCompShear>();
        public cBDRS_RussianSNiP_PCCompStress PrecastCompStress => Child<BDRS_RussianSNiP_PCCompStress>();
    }

    public class BDRS_BS5400 : DesignCode, cBDRS_BS5400
    {
        public cBDRS_BS5400_PCCompFlex PrecastCompFlexure => Child<BDRS_BS5400_PCCompFlex>();
        public cBDRS_BS5400_PCCompShr PrecastCompShear => Child<BDRS_BS5400_PCCompShr>();
        public cBDRS_BS5400_PCCompStr PrecastCompStress => Child<BDRS_BS5400_PCCompStr>();
        public cBDRS_BS5400_SICompCnstr SteelICompConstruct => Child<BDRS_BS5400_SICompCnstr>();
        public cBDRS_BS5400_SICompCnstNS SteelICompConstructNonStgd => Child<BDRS_BS5400_SICompCnstNS>();
        public cBDRS_BS5400_SICompServ SteelICompService => Child<BDRS_BS5400_SICompServ>();
        public cBDRS_BS5400_SICompStr SteelICompStrength => Child<BDRS_BS5400_SICompStr>();
    }

    public class BDRS_NZTA_BM : DesignCode, cBDRS_NZTA_BM
    {
        public cBDRS_NZTA_BM_PCSuperTFlex PrecastSuperTFlexure => Child<BDRS_NZTA_BM_PCSuperTFlex>();
        public cBDRS_NZTA_BM_PCSuperTShear PrecastSuperTShear => Child<BDRS_NZTA_BM_PCSuperTShear>();
        public cBDRS_NZTA_BM_PCSuperTStress PrecastSuperTStress => Child<BDRS_NZTA_BM_PCSuperTStress>();
    }
}
