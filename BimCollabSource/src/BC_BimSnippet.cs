/*
 * Wraps a native snippet record with four attributes: an element reference, its schema, a snippet
 * type and an is-external flag. Each attribute is exposed as a get/set pair that calls straight
 * into native code. The public constructor allocates and owns a new native record, while the
 * internal one adopts an existing pointer. Setters that pass strings rethrow any exception the
 * native side left pending.
 */
using System;
using System.Runtime.InteropServices;

internal class BC_BimSnippet : IDisposable {
  private HandleRef swigCPtr;
  protected bool swigCMemOwn;

  internal BC_BimSnippet(IntPtr cPtr, bool cMemoryOwn) {
    swigCMemOwn = cMemoryOwn;
    swigCPtr = new HandleRef(this, cPtr);
  }

  internal static HandleRef getCPtr(BC_BimSnippet obj) {
    return (obj == null) ? new HandleRef(null, IntPtr.Zero) : obj.swigCPtr;
  }

  ~BC_BimSnippet() {
    Dispose();
  }

  /// <summary>
  /// Clearing swigCMemOwn before deleting and zeroing the handle afterwards means a second call, or
  /// the finalizer after an explicit call, deletes nothing.
  /// </summary>
  public virtual void Dispose() {
    lock(this) {
      if(swigCPtr.Handle != IntPtr.Zero) {
        if (swigCMemOwn) {
          swigCMemOwn = false;
          BIMcollab_HelperPINVOKE.delete_BC_BimSnippet(swigCPtr);
        }
        swigCPtr = new HandleRef(null, IntPtr.Zero);
      }
      GC.SuppressFinalize(this);
    }
  }

  public string GetElementReference() {
    string ret = BIMcollab_HelperPINVOKE.BC_BimSnippet_GetElementReference(swigCPtr);
    return ret;
  }

  public void SetElementReference(string value) {
    BIMcollab_HelperPINVOKE.BC_BimSnippet_SetElementReference(swigCPtr, value);
    // Checked right after the native call so an error the native setter recorded for this value is
    // thrown from this method.
    if (BIMcollab_HelperPINVOKE.SWIGPendingException.Pending) throw BIMcollab_HelperPINVOKE.SWIGPendingException.Retrieve();
  }

  public string GetElementReferenceSchema() {
    string ret = BIMcollab_HelperPINVOKE.BC_BimSnippet_GetElementReferenceSchema(swigCPtr);
    return ret;
  }

  public void SetElementReferenceSchema(string value) {
    BIMcollab_HelperPINVOKE.BC_BimSnippet_SetElementReferenceSchema(swigCPtr, value);
    if (BIMcollab_HelperPINVOKE.SWIGPendingException.Pending) throw BIMcollab_HelperPINVOKE.SWIGPendingException.Retrieve();
  }

  public string GetAttributeSnippetType() {
    string ret = BIMcollab_HelperPINVOKE.BC_BimSnippet_GetAttributeSnippetType(swigCPtr);
    return ret;
  }

  public void SetAttributeSnippetType(string value) {
    BIMcollab_HelperPINVOKE.BC_BimSnippet_SetAttributeSnippetType(swigCPtr, value);
    if (BIMcollab_HelperPINVOKE.SWIGPendingException.Pending) throw BIMcollab_HelperPINVOKE.SWIGPendingException.Retrieve();
  }

  public bool GetAttributeIsExternal() {
    bool ret = BIMcollab_HelperPINVOKE.BC_BimSnippet_GetAttributeIsExternal(swigCPtr);
    return ret;
  }

  public void SetAttributeIsExternal(bool value) {
    BIMcollab_HelperPINVOKE.BC_BimSnippet_SetAttributeIsExternal(swigCPtr, value);
  }

  /// <summary>
  /// Owns the new native snippet, so Dispose or the finalizer will delete it.
  /// </summary>
  public BC_BimSnippet() : this(BIMcollab_HelperPINVOKE.new_BC_BimSnippet(), true) {
  }

}
