/*
 * Defines an abstract function generator built on Instrument, one concrete model that supplies its
 * own unit terminator strings, and value structs for the generator's commands, specifications,
 * capabilities and test points. The abstract class keeps one of each struct in protected fields
 * and exposes them through read-only properties, and both constructors only forward their
 * arguments to Instrument.
 */
using System.Windows.Forms;

using MiviRa.Common;

namespace MiviRa.Instruments.GeneralPurpose.FunctionGenerators
{
    public abstract class FunctionGenerator : Instrument
    {
        protected FunctionGeneratorGPIBCommands _Commands;
        protected FunctionGeneratorSpecifications _Specifications;
        protected FunctionGeneratorCapabilities _Capabilities;
        protected FunctionGeneratorTestPoints _TestPoints;
        
        protected AmplitudeEnum _AmplitudeSuffix;

        /// <summary>
        /// These getters return structs, so each caller gets a copy, and changes made to that copy
        /// do not reach the protected field.
        /// </summary>
        public FunctionGeneratorTestPoints TestPoints { get { return _TestPoints; } }
        public FunctionGeneratorGPIBCommands Commands { get { return _Commands; } }
        public FunctionGeneratorSpecifications Specifications { get { return _Specifications; } }
        public FunctionGeneratorCapabilities Capabilities { get { return _Capabilities; } }


        /// <summary>
        /// Passes all four arguments, with Simulate defaulting to false, straight to the Instrument
        /// constructor.
        /// </summary>
        public FunctionGenerator(int BoardAddress, byte PrimaryAddress, bool GetSettingsFromInstrument, bool Simulate = false)
            : base(BoardAddress, PrimaryAddress, GetSettingsFromInstrument, Simulate)
        {
        }
    }

    public class Agilent3325B : FunctionGenerator
    {
        public Agilent3325B(int BoardAddress, byte PrimaryAddress, bool GetSettingsFromInstrument, bool Simulate = false)
            : base(BoardAddress, PrimaryAddress, GetSettingsFromInstrument, Simulate)
        {
        }

        /// <summary>
        /// Overrides the Instrument hook to fill the inherited _CommandTerminators with this
        /// model's unit codes, each preceded by a space.
        /// </summary>
        protected override void SetupCommandTerminators()
        {
            _CommandTerminators.dBmTerminator = " DM";
            _CommandTerminators.HzTerminator = " HZ";
            _CommandTerminators.kHzTerminator = " KH";
            _CommandTerminators.MHzTerminator = " MH";
            _CommandTerminators.GHzTerminator = " GH";
            _CommandTerminators.PercentTerminator = " PCT";
        }
    }

    public struct FunctionGeneratorCapabilities
    {
        public int MinimumWarmUpTime;

        /// <summary>
        /// Each frequency limit pairs a value with its own FrequencyEnum multiplier, while both
        /// amplitude limits share the single AmplitudeMultiplier.
        /// </summary>
        public double MinimumFrequency;
        public FrequencyEnum MinimumFrequencyMultiplier;
        public double MaximumFrequency;
        public FrequencyEnum MaximumFrequencyMultiplier;
        public int NumberOfFrequencyBands;

        public double MinimumAmplitude;
        public double MaximumAmplitude;
        public AmplitudeEnum AmplitudeMultiplier;
    }

    public struct FunctionGeneratorGPIBCommands
    {
        /// <summary>
        /// Holds only this single string field.
        /// </summary>
        public string None;
    }

    public struct FunctionGeneratorSpecifications
    {
        public string None;
    }

    public struct FunctionGeneratorTestPoints
    {
        public string None;
    }
}
