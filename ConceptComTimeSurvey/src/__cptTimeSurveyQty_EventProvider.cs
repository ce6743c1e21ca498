/*
 * Connects .NET subscriptions to a COM connection point. Each handler added to ChangeRilRight gets
 * its own sink helper, which is advised on the source's connection point. Removing the handler
 * unadvises that sink. The connection point is looked up on the first add and released when the
 * last sink is removed. All add and remove work runs under lock(this).
 */
namespace ConceptComTimeSurvey {
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    internal sealed partial class __cptTimeSurveyQty_EventProvider : __cptTimeSurveyQty_Event, IDisposable {
        
        private IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// One sink helper per added handler. It is null before the first add and again after the
        /// last remove.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null means the connection point was not found yet or was released. The add accessor
        /// tests it to decide whether to call Init.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        
        public __cptTimeSurveyQty_EventProvider(object connectionPointContainer) {
            m_ConnectionPointContainer = (IConnectionPointContainer)connectionPointContainer;
        }
        
        private void Init() {
            Guid eventsGuid = typeof(__cptTimeSurveyQty).GUID;
            m_ConnectionPointContainer.FindConnectionPoint(ref eventsGuid, out m_ConnectionPoint);
            m_aEventSinkHelpers = new ArrayList();
        }
        
        public event __cptTimeSurveyQty_ChangeRilRightEventHandler ChangeRilRight {
            add {
                lock (this) {
                    if (m_ConnectionPoint == null) {
                        Init();
                    }
                    __cptTimeSurveyQty_SinkHelper sinkHelper = new __cptTimeSurveyQty_SinkHelper();
                    // Advise runs before the delegate is set, and SinkHelper ignores calls while
                    // its delegate is null. Adding the same handler twice advises two sinks, so
                    // that handler is then raised twice per event.
                    m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
                    sinkHelper.m_ChangeRilRightDelegate = value;
                    m_aEventSinkHelpers.Add(sinkHelper);
                }
            }
            remove {
                lock (this) {
                    if (m_aEventSinkHelpers == null) {
                        return;
                    }
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; index++) {
                        __cptTimeSurveyQty_SinkHelper sinkHelper = (__cptTimeSurveyQty_SinkHelper)m_aEventSinkHelpers[index];
                        // Only the first matching sink is removed per call. A null or unknown
                        // value changes nothing.
                        if (sinkHelper.m_ChangeRilRightDelegate != null && sinkHelper.m_ChangeRilRightDelegate.Equals(value)) {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // count was read before RemoveAt, so a count of 1 means the list is
                            // now empty. Releasing and nulling here makes the next add call Init
                            // again.
                            if (count <= 1) {
                                Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Suppressing finalization after calling Finalize keeps the GC from running it a second
        /// time.
        /// </summary>
        public void Dispose() {
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
}
