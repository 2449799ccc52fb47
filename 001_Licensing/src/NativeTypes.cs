// The native licence library's types, as far as Module and CLicenseMgr use them: each is only
// handled through a pointer, so none needs fields here.

/// <summary>A job of the licence library, opened by lc_new_job and freed by lc_free_job.</summary>
public struct lm_handle { }

/// <summary>The vendor code handed to lc_new_job and lc_checkout.</summary>
public struct vendorcode7 { }

/// <summary>A host id made by l_new_hostid.</summary>
public struct hostid { }

/// <summary>The C runtime's file search record, for _findfirst.</summary>
public struct _finddata_t { }
