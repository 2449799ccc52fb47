#pragma warning disable 1591, 0612, 3021, 8981
#region Designer generated code

using pb = global::Google.Protobuf;
using pbc = global::Google.Protobuf.Collections;
using pbr = global::Google.Protobuf.Reflection;
using scg = global::System.Collections.Generic;
namespace Hexagon.MTM.V1 {

  /// <summary>Holder for reflection information generated from protos/MtmV1.proto</summary>
  public static partial class MtmV1Reflection {

    #region Descriptor
    /// <summary>File descriptor for protos/MtmV1.proto</summary>
    public static pbr::FileDescriptor Descriptor {
      // By the time this getter runs, the runtime has already executed the static constructor,
      // because a class is initialised before any of its static members is used. A successful
      // start therefore means callers get the finished descriptor and not null. If the constructor
      // threw, every later access rethrows a TypeInitializationException, and the class stays
      // unusable for the life of the process.
      get { return descriptor; }
    }
    /// <summary>
    /// Assigned only at the end of the static constructor and nowhere else in the class, so after
    /// initialisation it is shared state that nothing here changes.
    /// </summary>
    private static pbr::FileDescriptor descriptor;

    /// <summary>
    /// The runtime runs this once and makes other threads that touch the class wait until it
    /// finishes, so it needs no locking of its own. The steps are ordered: the schema bytes are
    /// decoded first, and only then can FromGeneratedCode parse them. Reading the Timestamp and
    /// Empty Descriptor properties as arguments forces those classes to initialise, so both are
    /// built before this schema refers to them.
    /// </summary>
    static MtmV1Reflection() {
      // The schema is Base64 text split into fixed-width literals. string.Concat joins them into
      // one string before decoding, so a break between literals means nothing and can fall inside
      // a four-character Base64 group. An edited, dropped or reordered chunk either makes
      // FromBase64String throw FormatException or produces a schema that no longer matches the
      // registrations below. In both cases the failure shows up as a TypeInitializationException
      // on first use, so the text is only ever replaced as a whole, together with those
      // registrations.
      byte[] descriptorData = global::System.Convert.FromBase64String(
          string.Concat(
            "ChJwcm90b3MvTXRtVjEucHJvdG8SDkhleGFnb24uTVRNLlYxGh9nb29nbGUv",
            "cHJvdG9idWYvdGltZXN0YW1wLnByb3RvGhtnb29nbGUvcHJvdG9idWYvZW1w",
            "dHkucHJvdG8icgoYR2V0TWFjaGluZVN0YXR1c1Jlc3BvbnNlEiwKBVN0YXRl",
            "GAEgASgOMh0uSGV4YWdvbi5NVE0uVjEuTWFjaGluZVN0YXR1cxIRCglBbGFy",
            "bUluZm8YAiABKAkSFQoNUHJvZ3JhbU51bWJlchgDIAEoCSKBAQoYR2V0UHJv",
            "Z3JhbVN0YXR1c1Jlc3BvbnNlEiwKBVN0YXRlGAEgASgOMh0uSGV4YWdvbi5N",
            "VE0uVjEuUHJvZ3JhbVN0YXR1cxINCgVJc0RDTRgCIAEoCBITCgtQcm9ncmFt",
            "TmFtZRgDIAEoCRITCgtFeGVjRXJySW5mbxgEIAEoCSLJAQoRVXBsb2FkRmls",
            "ZVJlcXVlc3QSEAoIRmlsZURhdGEYASABKAwSEAoIRmlsZU5hbWUYAiABKAkS",
            "DwoHRmlsZUVPRhgDIAEoCBIXCg9OZWVkVXBsb2FkTWFjcm8YBCABKAgSMQoI",
            "RmlsZVR5cGUYBSABKA4yHy5IZXhhZ29uLk1UTS5WMS5VcGxvYWRGaWxlVHlw",
            "ZXMSEwoLQ29udHJvbFBhdGgYBiABKAkSHgoWVHJhbnNmZXJyZWRUb05DUHJv",
            "Z3JhbRgHIAEoCCI9ChREb3dubG9hZE1hY3JvUmVxdWVzdBIQCghGaWxlTmFt",
            "ZRgBIAEoCRITCgtDb250cm9sUGF0aBgCIAEoCSI6ChVEb3dubG9hZE1hY3Jv",
            "UmVzcG9uc2USEAoIRmlsZURhdGEYASABKAwSDwoHRmlsZUVPRhgCIAEoCCI4",
            "ChJVcGxvYWRGaWxlUmVzcG9uc2USEQoJSXNTdWNjZXNzGAEgASgIEg8KB0Vy",
            "ckluZm8YAiABKAkiNAoSR2V0Sm91cm5hbHNSZXF1ZXN0Eg4KBkZpbGVJZBgB",
            "IAEoAxIOCgZGaWxlT0sYAiABKAgiWgoTR2V0Sm91cm5hbHNSZXNwb25zZRIO",
            "CgZGaWxlSWQYASABKAMSEAoIRmlsZU5hbWUYAiABKAkSEAoIRmlsZURhdGEY",
            "AyABKAwSDwoHRmlsZUVPRhgEIAEoCCI0ChJHZXRERlFGaWxlc1JlcXVlc3QS",
            "DgoGRmlsZUlkGAEgASgDEg4KBkZpbGVPSxgCIAEoCCJaChNHZXRERlFGaWxl",
            "c1Jlc3BvbnNlEg4KBkZpbGVJZBgBIAEoAxIQCghGaWxlTmFtZRgCIAEoCRIQ",
            "CghGaWxlRGF0YRgDIAEoDBIPCgdGaWxlRU9GGAQgASgIIjwKGkdldFJlcG9y",
            "dEphc29uRmlsZXNSZXF1ZXN0Eg4KBkZpbGVJZBgBIAEoAxIOCgZGaWxlT0sY",
            "AiABKAgiYgobR2V0UmVwb3J0SmFzb25GaWxlc1Jlc3BvbnNlEg4KBkZpbGVJ",
            "ZBgBIAEoAxIQCghGaWxlTmFtZRgCIAEoCRIQCghGaWxlRGF0YRgDIAEoDBIP",
            "CgdGaWxlRU9GGAQgASgIIjgKEldyaXRlTWFjcm9SZXNwb25zZRIRCglJc1N1",
            "Y2Nlc3MYASABKAgSDwoHRXJySW5mbxgCIAEoCSI4ChFXcml0ZU1hY3JvUmVx",
            "dWVzdBIRCglNYWNOdW1iZXIYASABKA0SEAoITWFjVmFsdWUYAiABKAEiJQoQ",
            "UmVhZE1hY3JvUmVxdWVzdBIRCglNYWNOdW1iZXIYASABKA0iSQoRUmVhZE1h",
            "Y3JvUmVzcG9uc2USEQoJSXNTdWNjZXNzGAEgASgIEg8KB0VyckluZm8YAiAB",
            "KAkSEAoITWFjVmFsdWUYAyABKAEiKQoSR2V0Q05DVHlwZVJlc3BvbnNlEhMK",
            "C0NOQ1R5cGVOYW1lGAEgASgJIisKE0dldENOQ01vZGVsUmVzcG9uc2USFAoM",
            "Q05DTW9kZWxOYW1lGAEgASgJIlkKEkdldFZlcnNpb25SZXNwb25zZRIVCg1N",
            "VE1OZXRWZXJzaW9uGAEgASgJEhUKDU5DR2FnZVZlcnNpb24YAiABKAkSFQoN",
            "Q05DQXBpVmVyc2lvbhgDIAEoCSI9Cg9HZXRBeGlzUmVzcG9uc2USKgoIQXhp",
            "c0RhdGEYASADKAsyGC5IZXhhZ29uLk1UTS5WMS5BeGlzSXRlbSJACghBeGlz",
            "SXRlbRIMCgROYW1lGAEgASgJEhYKDktpbmVtYXRpY3NUeXBlGAIgASgJEg4K",
            "Bk51bWJlchgDIAEoCSJsChBSZXBvcnRGaWxlRW50aXR5EhAKCEZpbGVOYW1l",
            "GAEgASgJEhAKCEZpbGVTaXplGAIgASgDEjQKEExhc3RXcml0ZVRpbWVVVEMY",
            "AyABKAsyGi5nb29nbGUucHJvdG9idWYuVGltZXN0YW1wIlUKGUdldFJlcG9y",
            "dEZpbGVMaXN0UmVzcG9uc2USOAoOUmVwb3J0RmlsZUxpc3QYASADKAsyIC5I",
            "ZXhhZ29uLk1UTS5WMS5SZXBvcnRGaWxlRW50aXR5Ii0KGURvd25sb2FkUmVw",
            "b3J0RmlsZVJlcXVlc3QSEAoIRmlsZU5hbWUYASABKAkiPwoaRG93bmxvYWRS",
            "ZXBvcnRGaWxlUmVzcG9uc2USEAoIRmlsZURhdGEYASABKAwSDwoHRmlsZUVP",
            "RhgCIAEoCCKuAQoQUm90YXRlQXhpc0NlbnRlchIQCghBeGlzTmFtZRgBIAEo",
            "CRIVCg1Sb3RhdGVDZW50ZXJYGAIgASgBEhUKDVJvdGF0ZUNlbnRlclkYAyAB",
            "KAESFQoNUm90YXRlQ2VudGVyWhgEIAEoARIVCg1Sb3RhdGVWZWN0b3JYGAUg",
            "ASgBEhUKDVJvdGF0ZVZlY3RvclkYBiABKAESFQoNUm90YXRlVmVjdG9yWhgH",
            "IAEoASJaCh9HZXRNYWNoaW5lQ29uZmlndXJhdGlvblJlc3BvbnNlEhEKCUlz",
            "U3VjY2VzcxgBIAEoCBIPCgdFcnJJbmZvGAIgASgJEhMKC0ZpbGVDb250ZW50",
            "GAMgASgJImkKEkludGVyYWN0aXZlUmVxdWVzdBIxCgdSZXFUeXBlGAEgASgO",
            "MiAuSGV4YWdvbi5NVE0uVjEuSW50ZXJhY3RpdmVUeXBlcxIPCgdSZXFOYW1l",
            "GAIgASgJEg8KB1JlcURhdGEYAyABKAwiOQoTSW50ZXJhY3RpdmVSZXNwb25z",
            "ZRIRCglJc1N1Y2Nlc3MYASABKAgSDwoHRXJySW5mbxgCIAEoCSJwChhJbnRl",
            "cmFjdGl2ZVJlc3VsdFJlcXVlc3QSMQoHUmVxVHlwZRgBIAEoDjIgLkhleGFn",
            "b24uTVRNLlYxLkludGVyYWN0aXZlVHlwZXMSDwoHUmVxTmFtZRgCIAEoCRIQ",
            "CghOZWVkU2F2ZRgDIAEoCCJXChlJbnRlcmFjdGl2ZVJlc3VsdFJlc3BvbnNl",
            "EhEKCUlzU3VjY2VzcxgBIAEoCBIPCgdFcnJJbmZvGAIgASgJEhYKDlZhbHVl",
            "T2ZSZWFkVmFyGAMgASgBIoEBChJQUkdQcmV2aWV3c1JlcXVlc3QSEwoLUHJn",
            "RmlsZU5hbWUYASABKAkSLQoJSW1hZ2VUeXBlGAIgASgOMhouSGV4YWdvbi5N",
            "VE0uVjEuSW1hZ2VUeXBlcxIRCglJbWFnZURhdGEYAyABKAwSFAoMSW1hZ2VE",
            "YXRhRU9GGAQgASgIIlkKE1BSR1ByZXZpZXdzUmVzb3Buc2USEwoLUHJnRmls",
            "ZU5hbWUYASABKAkSLQoJSW1hZ2VUeXBlGAIgASgOMhouSGV4YWdvbi5NVE0u",
            "VjEuSW1hZ2VUeXBlcyKGAQoaVXBsb2FkSW1hZ2VQcmV2aWV3c1JlcXVlc3QS",
            "EAoIRmlsZU5hbWUYASABKAkSLQoJSW1hZ2VUeXBlGAIgASgOMhouSGV4YWdv",
            "bi5NVE0uVjEuSW1hZ2VUeXBlcxIRCglJbWFnZURhdGEYAyABKAwSFAoMSW1h",
            "Z2VEYXRhRU9GGAQgASgIIkEKG1VwbG9hZEltYWdlUHJldmlld3NSZXNvcG5z",
            "ZRIRCglJc1N1Y2Nlc3MYASABKAgSDwoHRXJySW5mbxgCIAEoCSI2Cg9NYWNo",
            "aW5lQXhpc0l0ZW0SEAoIQXhpc05hbWUYASABKAkSEQoJQXhpc1ZhbHVlGAIg",
            "ASgBIkQKE0dldFBvc2l0aW9uUmVzcG9uc2USLQoEQXhpcxgBIAMoCzIfLkhl",
            "eGFnb24uTVRNLlYxLk1hY2hpbmVBeGlzSXRlbSJdChxTdGFydFNhbXBsaW5n",
            "UG9zaXRpb25SZXF1ZXN0EhEKCVNhbXBsQXhpcxgBIAEoDBIPCgdOdW1BeGlz",
            "GAIgASgFEhkKEU1heFNhbXBsaW5nUG9pbnRzGAMgASgFIowBChxSZWFkU2Ft",
            "cGxpbmdQb3NpdGlvblJlc3BvbnNlEhEKCUlzU3VjY2VzcxgBIAEoCBIPCgdF",
            "cnJJbmZvGAIgASgJEg8KB0RhdGFOdW0YAyABKAMSNwoJU2FtcGxEYXRhGAQg",
            "AygLMiQuSGV4YWdvbi5NVE0uVjEuU2FtcGxpbmdQb3NpdGlvbkRhdGEiTAoU",
            "U2FtcGxpbmdQb3NpdGlvbkRhdGESEQoJRGVsYXlUaW1lGAEgASgFEhAKCERh",
            "dGFGbGFnGAIgASgNEg8KB1Bvc0RhdGEYAyADKAUifwobR2V0QWN0aXZlV29y",
            "a09mZnNldFJlc3BvbnNlEhEKCUlzU3VjY2VzcxgBIAEoCBIPCgdFcnJJbmZv",
            "GAIgASgJEg0KBUdDb2RlGAMgASgJEi0KBEF4aXMYBCADKAsyHy5IZXhhZ29u",
            "Lk1UTS5WMS5NYWNoaW5lQXhpc0l0ZW0inQEKDkNhbGlicmF0ZWRBeGlzEhAK",
            "CEF4aXNOYW1lGAEgASgJEjcKDktpbmVtYXRpY3NUeXBlGAIgASgOMh8uSGV4",
            "YWdvbi5NVE0uVjEuS2luZW1hdGljc1R5cGVzEgkKAVgYAyABKAESCQoBWRgE",
            "IAEoARIJCgFaGAUgASgBEgkKAUkYBiABKAESCQoBShgHIAEoARIJCgFLGAgg",
            "ASgBIpUBChxHZXRDYWxpYnJhdGlvblJlc3VsdFJlc3BvbnNlEhEKCUlzU3Vj",
            "Y2VzcxgBIAEoCBIPCgdFcnJJbmZvGAIgASgJEhMKC0ZpbGVDb250ZW50GAMg",
            "ASgJEjwKFENhbGlicmF0ZWRSb3RhcnlBeGVzGAQgAygLMh4uSGV4YWdvbi5N",
            "VE0uVjEuQ2FsaWJyYXRlZEF4aXMidAoPV29ya29mZnNldFZhbHVlEgkKAVgY",
            "ASABKAkSCQoBWRgCIAEoCRIJCgFaGAMgASgJEgkKAUEYBCABKAkSCQoBQhgF",
            "IAEoCRIJCgFDGAYgASgJEgkKAVUYByABKAkSCQoBVhgIIAEoCRIJCgFXGAkg",
            "ASgJIi4KFEdldFdvcmtPZmZzZXRSZXF1ZXN0EhYKDndvcmtPZmZzZXRDb2Rl",
            "GAEgASgJImsKFUdldFdvcmtPZmZzZXRSZXNwb25zZRIRCglJc1N1Y2Nlc3MY",
            "ASABKAgSDwoHRXJySW5mbxgCIAEoCRIuCgVWYWx1ZRgDIAEoCzIfLkhleGFn",
            "b24uTVRNLlYxLldvcmtvZmZzZXRWYWx1ZSJhChdVcGRhdGVXb3JrT2Zmc2V0",
            "UmVxdWVzdBIWCg53b3JrT2Zmc2V0Q29kZRgBIAEoCRIuCgVWYWx1ZRgCIAEo",
            "CzIfLkhleGFnb24uTVRNLlYxLldvcmtvZmZzZXRWYWx1ZSI+ChhVcGRhdGVX",
            "b3JrT2Zmc2V0UmVzcG9uc2USEQoJSXNTdWNjZXNzGAEgASgIEg8KB0Vycklu",
            "Zm8YAiABKAkiLgoVU2V0TWFpblByb2dyYW1SZXF1ZXN0EhUKDVByb2dyYW1O",
            "dW1iZXIYASABKA0iPAoWU2V0TWFpblByb2dyYW1SZXNwb25zZRIRCglJc1N1",
            "Y2Nlc3MYASABKAgSDwoHRXJySW5mbxgCIAEoCSKpAQoTTGljZW5zZUluZm9S",
            "ZXNwb25zZRIRCglJc1N1Y2Nlc3MYASABKAgSDwoHRXJySW5mbxgCIAEoCRIp",
            "CgR0eXBlGAMgASgOMhsuSGV4YWdvbi5NVE0uVjEuTGljZW5zZVR5cGUSLQoJ",
            "U3RhcnRUaW1lGAQgASgLMhouZ29vZ2xlLnByb3RvYnVmLlRpbWVzdGFtcBIU",
            "CgxOdW1iZXJPZkRheXMYBSABKA0ikgEKC01vdmVDb21tYW5kEgsKA1RhZxgB",
            "IAEoCRI4Cg5UYXJnZXRQb3NpdGlvbhgCIAMoCzIgLkhleGFnb24uTVRNLlYx",
            "LkF4aXNNb3ZlUG9zaXRpb24SEAoIRmVlZHJhdGUYAyABKAESKgoITW92ZVR5",
            "cGUYBCABKA4yGC5IZXhhZ29uLk1UTS5WMS5Nb3ZlVHlwZSI8CgtNb3ZlUmVx",
            "dWVzdBItCghDb21tYW5kcxgBIAMoCzIbLkhleGFnb24uTVRNLlYxLk1vdmVD",
            "b21tYW5kIm4KDE1vdmVSZXNwb25zZRIRCglJc1N1Y2Nlc3MYASABKAgSDwoH",
            "RXJySW5mbxgCIAEoCRILCgNUYWcYAyABKAkSLQoGU3RhdHVzGAQgASgOMh0u",
            "SGV4YWdvbi5NVE0uVjEuQ29tbWFuZFN0YXR1cyI3ChFDYW5jZWxNb3ZlUmVw",
            "b25zZRIRCglJc1N1Y2Nlc3MYASABKAgSDwoHRXJySW5mbxgCIAEoCSJOChZH",
            "ZXRNb3ZlUmVzdWx0c1Jlc3BvbnNlEjQKDkNvbW1hbmRSZXN1bHRzGAEgAygL",
            "MhwuSGV4YWdvbi5NVE0uVjEuTW92ZVJlc3BvbnNlIjcKEEF4aXNNb3ZlUG9z",
            "aXRpb24SEAoIQXhpc05hbWUYASABKAkSEQoJQXhpc1ZhbHVlGAIgASgBImYK",
            "D0dldFVuaXRSZXNwb25zZRIRCglJc1N1Y2Nlc3MYASABKAgSDwoHRXJySW5m",
            "bxgCIAEoCRIvCgRVbml0GAMgASgOMiEuSGV4YWdvbi5NVE0uVjEuZU1lYXN1",
            "cmVtZW50VW5pdHMqXgoNTWFjaGluZVN0YXR1cxITCg9tYWNoaW5lX29mZmxp",
            "bmUQABIQCgxtYWNoaW5lX2lkbGUQARITCg9tYWNoaW5lX3J1bm5pbmcQAhIR",
            "Cg1tYWNoaW5lX2FsYXJtEAMqXgoNUHJvZ3JhbVN0YXR1cxINCglwcm9nX25v",
            "bmUQABISCg5wcm9nX2V4ZWN1dGluZxABEhUKEXByb2dfZXhlY19zdWNjZXNz",
            "EAISEwoPcHJvZ19leGVjX2Vycm9yEAMqVwoPVXBsb2FkRmlsZVR5cGVzEg0K",
            "CWNuY19tYWNybxAAEhsKF2NuY19tZWFzdXJlbWVudF9yb3V0aW5lEAESDgoK",
            "cGNkX3JlcG9ydBACEggKBHhtZGYQAyolChFlTWVhc3VyZW1lbnRVbml0cxIG",
            "CgJtbRAAEggKBGluY2gQASo3CgxNYWNoaW5lVHlwZXMSDgoKaG9yaXpvbnRh",
            "bBAAEgwKCHZlcnRpY2FsEAESCQoFbGF0aGUQAipdChBJbnRlcmFjdGl2ZVR5",
            "cGVzEhUKEXVwZGF0ZV93b3Jrb2Zmc2V0EAASFQoRdXBkYXRlX3Rvb2xvZmZz",
            "ZXQQARINCgl3cml0ZV92YXIQAhIMCghyZWFkX3ZhchADKigKCkltYWdlVHlw",
            "ZXMSBwoDcG5nEAASCAoEanBlZxABEgcKA2JtcBACKjkKD0tpbmVtYXRpY3NU",
            "eXBlcxIKCgZMaW5lYXIQABIPCgtSb3RhcnlUYWJsZRABEgkKBVdyaXN0EAIq",
            "JwoLTGljZW5zZVR5cGUSCQoFVHJpYWwQABINCglQZXJtYW5lbnQQASpACg1D",
            "b21tYW5kU3RhdHVzEggKBFRvRG8QABINCglJblByb2Nlc3MQARILCgdTdWNj",
            "ZXNzEAISCQoFRXJyb3IQAyomCghNb3ZlVHlwZRIMCghBYnNvbHV0ZRAAEgwK",
            "CFJlbGF0aXZlEAEyvRkKCk1UTVNlcnZpY2USVgoQR2V0TWFjaGluZVN0YXR1",
            "cxIWLmdvb2dsZS5wcm90b2J1Zi5FbXB0eRooLkhleGFnb24uTVRNLlYxLkdl",
            "dE1hY2hpbmVTdGF0dXNSZXNwb25zZTABElYKEEdldFByb2dyYW1TdGF0dXMS",
            "Fi5nb29nbGUucHJvdG9idWYuRW1wdHkaKC5IZXhhZ29uLk1UTS5WMS5HZXRQ",
            "cm9ncmFtU3RhdHVzUmVzcG9uc2UwARJVCgpVcGxvYWRGaWxlEiEuSGV4YWdv",
            "bi5NVE0uVjEuVXBsb2FkRmlsZVJlcXVlc3QaIi5IZXhhZ29uLk1UTS5WMS5V",
            "cGxvYWRGaWxlUmVzcG9uc2UoARJiChFEb3dubG9hZE1hY3JvRmlsZRIkLkhl",
            "eGFnb24uTVRNLlYxLkRvd25sb2FkTWFjcm9SZXF1ZXN0GiUuSGV4YWdvbi5N",
            "VE0uVjEuRG93bmxvYWRNYWNyb1Jlc3BvbnNlMAESWgoLR2V0Sm91cm5hbHMS",
            "Ii5IZXhhZ29uLk1UTS5WMS5HZXRKb3VybmFsc1JlcXVlc3QaIy5IZXhhZ29u",
            "Lk1UTS5WMS5HZXRKb3VybmFsc1Jlc3BvbnNlKAEwARJaCgtHZXRERlFGaWxl",
            "cxIiLkhleGFnb24uTVRNLlYxLkdldERGUUZpbGVzUmVxdWVzdBojLkhleGFn",
            "b24uTVRNLlYxLkdldERGUUZpbGVzUmVzcG9uc2UoATABEnIKE0dldFJlcG9y",
            "dEphc29uRmlsZXMSKi5IZXhhZ29uLk1UTS5WMS5HZXRSZXBvcnRKYXNvbkZp",
            "bGVzUmVxdWVzdBorLkhleGFnb24uTVRNLlYxLkdldFJlcG9ydEphc29uRmls",
            "ZXNSZXNwb25zZSgBMAESWAoRUmVhZE1hY3JvVmFyaWFibGUSIC5IZXhhZ29u",
            "Lk1UTS5WMS5SZWFkTWFjcm9SZXF1ZXN0GiEuSGV4YWdvbi5NVE0uVjEuUmVh",
            "ZE1hY3JvUmVzcG9uc2USWwoSV3JpdGVNYWNyb1ZhcmlhYmxlEiEuSGV4YWdv",
            "bi5NVE0uVjEuV3JpdGVNYWNyb1JlcXVlc3QaIi5IZXhhZ29uLk1UTS5WMS5X",
            "cml0ZU1hY3JvUmVzcG9uc2USSAoKR2V0Q05DVHlwZRIWLmdvb2dsZS5wcm90",
            "b2J1Zi5FbXB0eRoiLkhleGFnb24uTVRNLlYxLkdldENOQ1R5cGVSZXNwb25z",
            "ZRJKCgtHZXRDTkNNb2RlbBIWLmdvb2dsZS5wcm90b2J1Zi5FbXB0eRojLkhl",
            "eGFnb24uTVRNLlYxLkdldENOQ01vZGVsUmVzcG9uc2USSAoKR2V0VmVyc2lv",
            "bhIWLmdvb2dsZS5wcm90b2J1Zi5FbXB0eRoiLkhleGFnb24uTVRNLlYxLkdl",
            "dFZlcnNpb25SZXNwb25zZRJGCgtHZXRBeGlzSW5mbxIWLmdvb2dsZS5wcm90",
            "b2J1Zi5FbXB0eRofLkhleGFnb24uTVRNLlYxLkdldEF4aXNSZXNwb25zZRJi",
            "ChdHZXRNYWNoaW5lQ29uZmlndXJhdGlvbhIWLmdvb2dsZS5wcm90b2J1Zi5F",
            "bXB0eRovLkhleGFnb24uTVRNLlYxLkdldE1hY2hpbmVDb25maWd1cmF0aW9u",
            "UmVzcG9uc2USVgoRR2V0UmVwb3J0RmlsZUxpc3QSFi5nb29nbGUucHJvdG9i",
            "dWYuRW1wdHkaKS5IZXhhZ29uLk1UTS5WMS5HZXRSZXBvcnRGaWxlTGlzdFJl",
            "c3BvbnNlEm0KEkRvd25sb2FkUmVwb3J0RmlsZRIpLkhleGFnb24uTVRNLlYx",
            "LkRvd25sb2FkUmVwb3J0RmlsZVJlcXVlc3QaKi5IZXhhZ29uLk1UTS5WMS5E",
            "b3dubG9hZFJlcG9ydEZpbGVSZXNwb25zZTABEl0KElJlcXVlc3RJbnRlcmFj",
            "dGl2ZRIiLkhleGFnb24uTVRNLlYxLkludGVyYWN0aXZlUmVxdWVzdBojLkhl",
            "eGFnb24uTVRNLlYxLkludGVyYWN0aXZlUmVzcG9uc2USawoUR2V0SW50ZXJh",
            "Y3RpdmVSZXN1bHQSKC5IZXhhZ29uLk1UTS5WMS5JbnRlcmFjdGl2ZVJlc3Vs",
            "dFJlcXVlc3QaKS5IZXhhZ29uLk1UTS5WMS5JbnRlcmFjdGl2ZVJlc3VsdFJl",
            "c3BvbnNlEl0KDkdldFBSR1ByZXZpZXdzEiIuSGV4YWdvbi5NVE0uVjEuUFJH",
            "UHJldmlld3NSZXF1ZXN0GiMuSGV4YWdvbi5NVE0uVjEuUFJHUHJldmlld3NS",
            "ZXNvcG5zZSgBMAEScAoTVXBsb2FkSW1hZ2VQcmV2aWV3cxIqLkhleGFnb24u",
            "TVRNLlYxLlVwbG9hZEltYWdlUHJldmlld3NSZXF1ZXN0GisuSGV4YWdvbi5N",
            "VE0uVjEuVXBsb2FkSW1hZ2VQcmV2aWV3c1Jlc29wbnNlKAESUwoSUmVhZFBv",
            "c2l0aW9uU3RyZWFtEhYuZ29vZ2xlLnByb3RvYnVmLkVtcHR5GiMuSGV4YWdv",
            "bi5NVE0uVjEuR2V0UG9zaXRpb25SZXNwb25zZTABEksKDFJlYWRQb3NpdGlv",
            "bhIWLmdvb2dsZS5wcm90b2J1Zi5FbXB0eRojLkhleGFnb24uTVRNLlYxLkdl",
            "dFBvc2l0aW9uUmVzcG9uc2USXgofUmVhZFBvc2l0aW9uSW5DdXJyZW50V29y",
            "a09mZnNldBIWLmdvb2dsZS5wcm90b2J1Zi5FbXB0eRojLkhleGFnb24uTVRN",
            "LlYxLkdldFBvc2l0aW9uUmVzcG9uc2USagoVU3RhcnRTYW1wbGluZ1Bvc2l0",
            "aW9uEiwuSGV4YWdvbi5NVE0uVjEuU3RhcnRTYW1wbGluZ1Bvc2l0aW9uUmVx",
            "dWVzdBojLkhleGFnb24uTVRNLlYxLkludGVyYWN0aXZlUmVzcG9uc2USXAoU",
            "UmVhZFNhbXBsaW5nUG9zaXRpb24SFi5nb29nbGUucHJvdG9idWYuRW1wdHka",
            "LC5IZXhhZ29uLk1UTS5WMS5SZWFkU2FtcGxpbmdQb3NpdGlvblJlc3BvbnNl",
            "ElIKE0VuZFNhbXBsaW5nUG9zaXRpb24SFi5nb29nbGUucHJvdG9idWYuRW1w",
            "dHkaIy5IZXhhZ29uLk1UTS5WMS5JbnRlcmFjdGl2ZVJlc3BvbnNlEloKE0dl",
            "dEFjdGl2ZVdvcmtPZmZzZXQSFi5nb29nbGUucHJvdG9idWYuRW1wdHkaKy5I",
            "ZXhhZ29uLk1UTS5WMS5HZXRBY3RpdmVXb3JrT2Zmc2V0UmVzcG9uc2USXAoU",
            "R2V0Q2FsaWJyYXRpb25SZXN1bHQSFi5nb29nbGUucHJvdG9idWYuRW1wdHka",
            "LC5IZXhhZ29uLk1UTS5WMS5HZXRDYWxpYnJhdGlvblJlc3VsdFJlc3BvbnNl",
            "ElwKDUdldFdvcmtPZmZzZXQSJC5IZXhhZ29uLk1UTS5WMS5HZXRXb3JrT2Zm",
            "c2V0UmVxdWVzdBolLkhleGFnb24uTVRNLlYxLkdldFdvcmtPZmZzZXRSZXNw",
            "b25zZRJlChBVcGRhdGVXb3JrT2Zmc2V0EicuSGV4YWdvbi5NVE0uVjEuVXBk",
            "YXRlV29ya09mZnNldFJlcXVlc3QaKC5IZXhhZ29uLk1UTS5WMS5VcGRhdGVX",
            "b3JrT2Zmc2V0UmVzcG9uc2USXwoOU2V0TWFpblByb2dyYW0SJS5IZXhhZ29u",
            "Lk1UTS5WMS5TZXRNYWluUHJvZ3JhbVJlcXVlc3QaJi5IZXhhZ29uLk1UTS5W",
            "MS5TZXRNYWluUHJvZ3JhbVJlc3BvbnNlEk0KDkdldExpY2Vuc2VJbmZvEhYu",
            "Z29vZ2xlLnByb3RvYnVmLkVtcHR5GiMuSGV4YWdvbi5NVE0uVjEuTGljZW5z",
            "ZUluZm9SZXNwb25zZRJDCgRNb3ZlEhsuSGV4YWdvbi5NVE0uVjEuTW92ZVJl",
            "cXVlc3QaHC5IZXhhZ29uLk1UTS5WMS5Nb3ZlUmVzcG9uc2UwARJHCgpDYW5j",
            "ZWxNb3ZlEhYuZ29vZ2xlLnByb3RvYnVmLkVtcHR5GiEuSGV4YWdvbi5NVE0u",
            "VjEuQ2FuY2VsTW92ZVJlcG9uc2USUAoOR2V0TW92ZVJlc3VsdHMSFi5nb29n",
            "bGUucHJvdG9idWYuRW1wdHkaJi5IZXhhZ29uLk1UTS5WMS5HZXRNb3ZlUmVz",
            "dWx0c1Jlc3BvbnNlEkIKB0dldFVuaXQSFi5nb29nbGUucHJvdG9idWYuRW1w",
            "dHkaHy5IZXhhZ29uLk1UTS5WMS5HZXRVbml0UmVzcG9uc2ViBnByb3RvMw=="));
      // FromGeneratedCode parses the bytes, resolves the schema's imports against the two
      // descriptors passed in, and binds schema elements to CLR types by position. The eleven enum
      // types must follow the schema's enum order. Each message entry must sit at its message's
      // index, with property names in field order. For example, UploadFileRequest lists seven
      // names from FileData to TransferredToNCProgram, which are bound to that message's seven
      // fields in turn. The null after the enum array registers no extensions. The four trailing
      // nulls per message mean no oneofs, nested enums, extensions or nested messages.
      descriptor = pbr::FileDescriptor.FromGeneratedCode(descriptorData,
          new pbr::FileDescriptor[] { global::Google.Protobuf.WellKnownTypes.TimestampReflection.Descriptor, global::Google.Protobuf.WellKnownTypes.EmptyReflection.Descriptor, },
          new pbr::GeneratedClrTypeInfo(new[] {typeof(global::Hexagon.MTM.V1.MachineStatus), typeof(global::Hexagon.MTM.V1.ProgramStatus), typeof(global::Hexagon.MTM.V1.UploadFileTypes), typeof(global::Hexagon.MTM.V1.eMeasurementUnits), typeof(global::Hexagon.MTM.V1.MachineTypes), typeof(global::Hexagon.MTM.V1.InteractiveTypes), typeof(global::Hexagon.MTM.V1.ImageTypes), typeof(global::Hexagon.MTM.V1.KinematicsTypes), typeof(global::Hexagon.MTM.V1.LicenseType), typeof(global::Hexagon.MTM.V1.CommandStatus), typeof(global::Hexagon.MTM.V1.MoveType), }, null, new pbr::GeneratedClrTypeInfo[] {
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetMachineStatusResponse), global::Hexagon.MTM.V1.GetMachineStatusResponse.Parser, new[]{ "State", "AlarmInfo", "ProgramNumber" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetProgramStatusResponse), global::Hexagon.MTM.V1.GetProgramStatusResponse.Parser, new[]{ "State", "IsDCM", "ProgramName", "ExecErrInfo" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.UploadFileRequest), global::Hexagon.MTM.V1.UploadFileRequest.Parser, new[]{ "FileData", "FileName", "FileEOF", "NeedUploadMacro", "FileType", "ControlPath", "TransferredToNCProgram" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.DownloadMacroRequest), global::Hexagon.MTM.V1.DownloadMacroRequest.Parser, new[]{ "FileName", "ControlPath" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.DownloadMacroResponse), global::Hexagon.MTM.V1.DownloadMacroResponse.Parser, new[]{ "FileData", "FileEOF" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.UploadFileResponse), global::Hexagon.MTM.V1.UploadFileResponse.Parser, new[]{ "IsSuccess", "ErrInfo" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetJournalsRequest), global::Hexagon.MTM.V1.GetJournalsRequest.Parser, new[]{ "FileId", "FileOK" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetJournalsResponse), global::Hexagon.MTM.V1.GetJournalsResponse.Parser, new[]{ "FileId", "FileName", "FileData", "FileEOF" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetDFQFilesRequest), global::Hexagon.MTM.V1.GetDFQFilesRequest.Parser, new[]{ "FileId", "FileOK" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetDFQFilesResponse), global::Hexagon.MTM.V1.GetDFQFilesResponse.Parser, new[]{ "FileId", "FileName", "FileData", "FileEOF" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetReportJasonFilesRequest), global::Hexagon.MTM.V1.GetReportJasonFilesRequest.Parser, new[]{ "FileId", "FileOK" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetReportJasonFilesResponse), global::Hexagon.MTM.V1.GetReportJasonFilesResponse.Parser, new[]{ "FileId", "FileName", "FileData", "FileEOF" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.WriteMacroResponse), global::Hexagon.MTM.V1.WriteMacroResponse.Parser, new[]{ "IsSuccess", "ErrInfo" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.WriteMacroRequest), global::Hexagon.MTM.V1.WriteMacroRequest.Parser, new[]{ "MacNumber", "MacValue" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.ReadMacroRequest), global::Hexagon.MTM.V1.ReadMacroRequest.Parser, new[]{ "MacNumber" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.ReadMacroResponse), global::Hexagon.MTM.V1.ReadMacroResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "MacValue" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetCNCTypeResponse), global::Hexagon.MTM.V1.GetCNCTypeResponse.Parser, new[]{ "CNCTypeName" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetCNCModelResponse), global::Hexagon.MTM.V1.GetCNCModelResponse.Parser, new[]{ "CNCModelName" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetVersionResponse), global::Hexagon.MTM.V1.GetVersionResponse.Parser, new[]{ "MTMNetVersion", "NCGageVersion", "CNCApiVersion" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetAxisResponse), global::Hexagon.MTM.V1.GetAxisResponse.Parser, new[]{ "AxisData" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.AxisItem), global::Hexagon.MTM.V1.AxisItem.Parser, new[]{ "Name", "KinematicsType", "Number" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.ReportFileEntity), global::Hexagon.MTM.V1.ReportFileEntity.Parser, new[]{ "FileName", "FileSize", "LastWriteTimeUTC" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetReportFileListResponse), global::Hexagon.MTM.V1.GetReportFileListResponse.Parser, new[]{ "ReportFileList" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.DownloadReportFileRequest), global::Hexagon.MTM.V1.DownloadReportFileRequest.Parser, new[]{ "FileName" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.DownloadReportFileResponse), global::Hexagon.MTM.V1.DownloadReportFileResponse.Parser, new[]{ "FileData", "FileEOF" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.RotateAxisCenter), global::Hexagon.MTM.V1.RotateAxisCenter.Parser, new[]{ "AxisName", "RotateCenterX", "RotateCenterY", "RotateCenterZ", "RotateVectorX", "RotateVectorY", "RotateVectorZ" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetMachineConfigurationResponse), global::Hexagon.MTM.V1.GetMachineConfigurationResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "FileContent" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.InteractiveRequest), global::Hexagon.MTM.V1.InteractiveRequest.Parser, new[]{ "ReqType", "ReqName", "ReqData" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.InteractiveResponse), global::Hexagon.MTM.V1.InteractiveResponse.Parser, new[]{ "IsSuccess", "ErrInfo" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.InteractiveResultRequest), global::Hexagon.MTM.V1.InteractiveResultRequest.Parser, new[]{ "ReqType", "ReqName", "NeedSave" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.InteractiveResultResponse), global::Hexagon.MTM.V1.InteractiveResultResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "ValueOfReadVar" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.PRGPreviewsRequest), global::Hexagon.MTM.V1.PRGPreviewsRequest.Parser, new[]{ "PrgFileName", "ImageType", "ImageData", "ImageDataEOF" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.PRGPreviewsResopnse), global::Hexagon.MTM.V1.PRGPreviewsResopnse.Parser, new[]{ "PrgFileName", "ImageType" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.UploadImagePreviewsRequest), global::Hexagon.MTM.V1.UploadImagePreviewsRequest.Parser, new[]{ "FileName", "ImageType", "ImageData", "ImageDataEOF" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.UploadImagePreviewsResopnse), global::Hexagon.MTM.V1.UploadImagePreviewsResopnse.Parser, new[]{ "IsSuccess", "ErrInfo" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.MachineAxisItem), global::Hexagon.MTM.V1.MachineAxisItem.Parser, new[]{ "AxisName", "AxisValue" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetPositionResponse), global::Hexagon.MTM.V1.GetPositionResponse.Parser, new[]{ "Axis" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.StartSamplingPositionRequest), global::Hexagon.MTM.V1.StartSamplingPositionRequest.Parser, new[]{ "SamplAxis", "NumAxis", "MaxSamplingPoints" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.ReadSamplingPositionResponse), global::Hexagon.MTM.V1.ReadSamplingPositionResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "DataNum", "SamplData" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.SamplingPositionData), global::Hexagon.MTM.V1.SamplingPositionData.Parser, new[]{ "DelayTime", "DataFlag", "PosData" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetActiveWorkOffsetResponse), global::Hexagon.MTM.V1.GetActiveWorkOffsetResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "GCode", "Axis" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.CalibratedAxis), global::Hexagon.MTM.V1.CalibratedAxis.Parser, new[]{ "AxisName", "KinematicsType", "X", "Y", "Z", "I", "J", "K" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetCalibrationResultResponse), global::Hexagon.MTM.V1.GetCalibrationResultResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "FileContent", "CalibratedRotaryAxes" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.WorkoffsetValue), global::Hexagon.MTM.V1.WorkoffsetValue.Parser, new[]{ "X", "Y", "Z", "A", "B", "C", "U", "V", "W" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetWorkOffsetRequest), global::Hexagon.MTM.V1.GetWorkOffsetRequest.Parser, new[]{ "WorkOffsetCode" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetWorkOffsetResponse), global::Hexagon.MTM.V1.GetWorkOffsetResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "Value" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.UpdateWorkOffsetRequest), global::Hexagon.MTM.V1.UpdateWorkOffsetRequest.Parser, new[]{ "WorkOffsetCode", "Value" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.UpdateWorkOffsetResponse), global::Hexagon.MTM.V1.UpdateWorkOffsetResponse.Parser, new[]{ "IsSuccess", "ErrInfo" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.SetMainProgramRequest), global::Hexagon.MTM.V1.SetMainProgramRequest.Parser, new[]{ "ProgramNumber" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.SetMainProgramResponse), global::Hexagon.MTM.V1.SetMainProgramResponse.Parser, new[]{ "IsSuccess", "ErrInfo" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.LicenseInfoResponse), global::Hexagon.MTM.V1.LicenseInfoResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "Type", "StartTime", "NumberOfDays" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.MoveCommand), global::Hexagon.MTM.V1.MoveCommand.Parser, new[]{ "Tag", "TargetPosition", "Feedrate", "MoveType" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.MoveRequest), global::Hexagon.MTM.V1.MoveRequest.Parser, new[]{ "Commands" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.MoveResponse), global::Hexagon.MTM.V1.MoveResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "Tag", "Status" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.CancelMoveReponse), global::Hexagon.MTM.V1.CancelMoveReponse.Parser, new[]{ "IsSuccess", "ErrInfo" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetMoveResultsResponse), global::Hexagon.MTM.V1.GetMoveResultsResponse.Parser, new[]{ "CommandResults" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.AxisMovePosition), global::Hexagon.MTM.V1.AxisMovePosition.Parser, new[]{ "AxisName", "AxisValue" }, null, null, null, null),
            new pbr::GeneratedClrTypeInfo(typeof(global::Hexagon.MTM.V1.GetUnitResponse), global::Hexagon.MTM.V1.GetUnitResponse.Parser, new[]{ "IsSuccess", "ErrInfo", "Unit" }, null, null, null, null)
          }));
    }
    #endregion

  }
#region Messages
/// <summary>機台狀態</summary>
public enum MachineStatus

{
/// <summary>
/// This is the zero member, so default(MachineStatus) and an enum field carrying no value both read
/// as machine_offline. A reader therefore cannot tell an offline machine from a status that was
/// never filled in.
/// </summary>
machine_offline = 0,
/// <summary>
/// The members are numbered 0 to 3 without gaps. Since the number is what a peer receives, giving
/// an existing member a new number changes the meaning of messages already exchanged, so any new
/// state needs a new, unused number.
/// </summary>
machine_idle = 1,
machine_running = 2,
/// <summary>
/// A MachineStatus is not limited to these four members, because C# lets any int be cast to an
/// enum. (MachineStatus)7 compiles and equals none of them, so a switch over this type needs a
/// default branch.
/// </summary>
machine_alarm = 3,
}
/// <summary>程式狀態</summary>
public enum ProgramStatus

{
/// <summary>
/// This is the zero member, so default(ProgramStatus) and an unset field read as prog_none and not
/// as any execution result.
/// </summary>
prog_none = 0,
prog_executing = 1,
/// <summary>
/// Success and error are 2 and 3, above prog_none and prog_executing. Among the members, (int)state
/// &gt;= 2 is true exactly for the two result states, and that test holds only while both results
/// keep the higher numbers.
/// </summary>
prog_exec_success = 2,
prog_exec_error = 3,
}
/// <summary>上傳檔案類型</summary>
public enum UploadFileTypes

{
/// <summary>
/// This is the zero member, so an upload whose file type is never set reads as cnc_macro. It cannot
/// be told apart from one that asks for a macro on purpose.
/// </summary>
cnc_macro = 0,
cnc_measurement_routine = 1,
pcd_report = 2,
/// <summary>
/// ToString returns the member name exactly as written, here "xmdf". Enum.Parse is case-sensitive
/// unless the ignoreCase overload is used, so "XMDF" fails to parse while "xmdf" succeeds.
/// </summary>
xmdf = 3,
}
/// <summary>
/// 量測單位
/// </summary>
public enum eMeasurementUnits

{
/// <summary>
/// This is the zero member, so an unset unit reads as mm. A reader cannot distinguish millimetres
/// that were stated from a unit that was never sent.
/// </summary>
mm = 0,
/// <summary>
/// The members are only labels and carry no scale factor. A length of 2 reported with inch equals
/// 50.8 mm at 25.4 mm per inch, and whoever reads the unit has to apply that factor.
/// </summary>
inch = 1,
}
/// <summary>機型</summary>
public enum MachineTypes

{
/// <summary>
/// This is the zero member, so default(MachineTypes) and an unset field both read as horizontal.
/// </summary>
horizontal = 0,
vertical = 1,
/// <summary>
/// The values run 0 to 2. (MachineTypes)3 compiles and compares unequal to all three members, so
/// Enum.IsDefined is how a value taken from outside can be checked against the declared set.
/// </summary>
lathe = 2,
}
/// <summary>互動型式</summary>
public enum InteractiveTypes

{
/// <summary>
/// This is the zero member, so a request whose interactive type is left unset reads the same as one
/// that explicitly asks for update_workoffset.
/// </summary>
update_workoffset = 0,
update_tooloffset = 1,
write_var = 2,
/// <summary>
/// write_var is 2 and read_var is 3. If these numbers were swapped on one side only, a peer still
/// using the old schema would read a write request as a read and the other way round.
/// </summary>
read_var = 3,
}
/// <summary>圖片型式</summary>
public enum ImageTypes

{
/// <summary>
/// This is the zero member, so an unset image type reads as png.
/// </summary>
png = 0,
jpeg = 1,
/// <summary>
/// The type has no [Flags] attribute, and 0, 1 and 2 are not bit flags. jpeg | bmp gives 3, which
/// names no member, and png | jpeg gives 1, which is just jpeg. So each value expresses exactly one
/// image type.
/// </summary>
bmp = 2,
}
/// <summary>機台運動學類型</summary>
public enum KinematicsTypes

{
/// <summary>
/// This is the zero member, so an axis entry whose kinematics type is never set reads as Linear and
/// not as a rotary kind.
/// </summary>
Linear = 0,
/// <summary>
/// RotaryTable and Wrist are the only nonzero members. A test of type != Linear selects both of
/// them, and also any undefined number that was cast into the type.
/// </summary>
RotaryTable = 1,
Wrist = 2,
}
/// <summary>授權類型</summary>
public enum LicenseType

{
/// <summary>
/// This is the zero member, so a license type that is absent reads as Trial. Permanent is only seen
/// when 1 is actually sent.
/// </summary>
Trial = 0,
Permanent = 1,
}
/// <summary>指令狀態</summary>
public enum CommandStatus

{
ToDo = 0,
InProcess = 1,
Success = 2,
Error = 3,
}
/// <summary>移動類型</summary>
public enum MoveType

{
/// <summary>
/// This is the zero member, so a move whose type is left unset reads as Absolute and not as
/// Relative.
/// </summary>
Absolute = 0,
/// <summary>
/// Unlike the lowercase names in the enums above, these members are capitalised. Enum.Parse without
/// ignoreCase accepts "Relative" but rejects "relative", and ToString returns "Relative".
/// </summary>
Relative = 1,
}
#endregion End Messages
}
#endregion
